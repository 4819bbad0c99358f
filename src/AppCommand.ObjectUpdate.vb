' ObjectUpdate rebuilds one drawing object from the tag stored in its "DSMW_UPDATE" extended data,
' where element 1 selects a branch of the Select Case and the later elements carry that branch's
' parameters. It opens the object for write through the active database's top transaction, so a
' caller must already have started a transaction; new entities are added to that same transaction
' and nothing here commits it. The branches refresh label text from transformed coordinates,
' regenerate the contents of block definitions, refill tables by scanning model space, point
' groups or tagged blocks, refit arcs and lines to referenced point blocks, and set symbols to
' surface elevations. The FL1 branch looks up another object by handle and calls ObjectUpdate on
' it recursively, inside the same transaction.
Imports System.Globalization
Imports DotNetSupp
#If nanoCAD Then
Imports OdDb
#Else
Imports Teigha.DatabaseServices
Imports Teigha.Geometry
#End If

Partial Public Class AppCommand

  ''' <summary>
  ''' Takes the id of an object that carries "DSMW_UPDATE" xdata; an invalid id is skipped without
  ''' error, and a valid one is handled by the branch named in xdata element 1.
  ''' </summary>
  Public Shared Sub ObjectUpdate(ByVal ObjOid As ObjectId)

      If ObjOid.IsValid = True Then

          ' Uses whichever transaction the caller has open; this method neither commits nor
          ' disposes it, and new DBText, MText and other objects made below are registered with
          ' it.
          Dim objTrn As Transaction =
              SupExtDatabase.ActDbs.TransactionManager.TopTransaction
#If nanoCAD Then
          ' Assignments such as "Dim X As BlockReference = Obj" further down compile only because
          ' Option Strict is Off; if the object is of another type, they throw
          ' InvalidCastException at run time.
          Dim Obj As DBObject = objTrn.GetObject(ObjOid, OpenMode.ForWrite)
#Else
          Dim Obj As Entity = objTrn.GetObject(ObjOid, OpenMode.ForWrite)
#End If
          ' Element 0 of an xdata chain is the registered application name, so the branch key is
          ' read from element 1, and per-branch parameters start at element 2.
          Dim XInfoArr = Obj.GetXDataForApplication("DSMW_UPDATE").AsArray

          ' Keys that match no Case, and the empty CLM and FLM branches, change nothing; control
          ' then goes straight to the Dispose at the end.
          Select Case XInfoArr(1).Value


              ' Coordinate label block: xdata holds the key, a source coordinate system code and a
              ' text template with tokens that are replaced by the block's insertion point.
              Case "AC1"

                  ' Exactly four xdata elements are required (application name, key, source code,
                  ' template); any other count leaves the label untouched.
                  If XInfoArr.Length <> 4 Then Exit Select

                  ' Without a valid coordinate system assigned to the drawing there is nothing to
                  ' transform from, so the branch exits.
                  Dim DwgCode = TorneTix.Project.DwgCodeGet

                  If GenStrings.IsValid(DwgCode) = False Then Exit Select

                  Dim SrcCode As String = XInfoArr(2).Value
                  Dim Template As String = XInfoArr(3).Value

                  Dim TagBlk As BlockReference = Obj
                  Dim TagAtrCol As Dictionary(Of String, String) = SupExtBlockRef.GetAttributes(TagBlk)
                  ' The same insertion point is transformed twice: once into the template's own
                  ' system for the plain tokens, and once into the "LL84" system, which feeds the
                  ' indexed <XDD,n> and <XDMS,n> tokens.
                  Dim PntCrd = TorneTix.Project.TransformPoint(DwgCode, SrcCode, TagBlk.Position)
                  Dim PntLat84 = TorneTix.Project.TransformPoint(DwgCode, "LL84", TagBlk.Position)
                  ' For a projected system, <X> and <Y> become fixed-point numbers; for example,
                  ' with AppAltDec = 3 the format is "F3", so an easting of 1234.5 gives
                  ' "1234.500".
                  If TorneTix.Project.IsProjected(SrcCode) = True Then
                      Template = Template.Replace("<X>", PntCrd.X.ToString("F" & AppSupport.AppAltDec.ToString))
                      Template = Template.Replace("<Y>", PntCrd.Y.ToString("F" & AppSupport.AppAltDec.ToString))
                  Else
                      ' For a geographic system, <XD>/<YD> get plain decimal degrees while <X>/<Y>
                      ' get formatted longitude/latitude text, both at AppAltDec decimals.
                      Template = Template.Replace("<XD>", PntCrd.X.ToString("F" & AppSupport.AppAltDec.ToString))
                      Template = Template.Replace("<YD>", PntCrd.Y.ToString("F" & AppSupport.AppAltDec.ToString))
                      Template = Template.Replace("<Y>", GenFormat.FmtLatitude(PntCrd.Y, AppSupport.AppAltDec))
                      Template = Template.Replace("<X>", GenFormat.FmtLongitude(PntCrd.X, AppSupport.AppAltDec))
                  End If

                  ' Indexed tokens all contain a comma, so templates without one skip the 36
                  ' Replace calls; n runs 0 to 8 and sets the decimals.
                  If Template.Contains(",") = True Then
                      For I = 0 To 8
                          ' The "N" format adds group separators and follows the current culture;
                          ' for example, <XDD,2> with a longitude of -71.5 becomes "-71.50".
                          Template = Template.Replace("<XDD," & I.ToString & ">", PntLat84.X.ToString("N" & I.ToString))
                          Template = Template.Replace("<YDD," & I.ToString & ">", PntLat84.Y.ToString("N" & I.ToString))
                          Template = Template.Replace("<XDMS," & I.ToString & ">", GenFormat.FmtLongitude(PntLat84.X, I))
                          Template = Template.Replace("<YDMS," & I.ToString & ">", GenFormat.FmtLatitude(PntLat84.Y, I))
                      Next
                  End If
                  ' The dictionary indexer adds the "TEXT" key if the block had no such attribute;
                  ' SetAttributes then writes the whole collection back to the reference.
                  TagAtrCol("TEXT") = Template

                  SupExtBlockRef.SetAttributes(TagBlk, TagAtrCol)

              ' Survey point block: every extended-data key of the form "<system>_Northing",
              ' "_Easting" or "_Elevation" is recomputed from the point location in that system.
              Case "AC2"

                  If (TypeOf (Obj) Is BlockReference) = False Then Exit Select

                  Dim DwgCode = TorneTix.Project.DwgCodeGet

                  If GenStrings.IsValid(DwgCode) = False Then Exit Select

                  Dim TagBlk As SurveyPoint = Points.Block2Survey(Obj)
                  Dim TagXData As Dictionary(Of String, String) = TagBlk.Extended
                  Dim coords As New Dictionary(Of String, Point3d)
                  Dim newvals As New Dictionary(Of String, String)

                  ' Each key is split at "_": the part before the first "_" is used as the
                  ' coordinate system code, and the second part picks the coordinate; keys with
                  ' other suffixes keep their values.
                  For Each kvp As KeyValuePair(Of String, String) In TagXData
                      If kvp.Key.Contains("_") = True Then
                          Dim arr As List(Of String) = New List(Of String)(kvp.Key.Split("_"c))
                          ' Transforms are cached per system code, so "ABC_Northing" and
                          ' "ABC_Easting" need only one TransformPoint call.
                          If coords.ContainsKey(arr(0)) = False Then
                              coords.Add(arr(0), Project.TransformPoint(DwgCode, arr(0), TagBlk.Location))
                          End If
                          Select Case arr(1)
                              Case "Northing"
                                  ' Values are written with the default ToString, so the number of
                                  ' decimals and the decimal separator follow the current culture.
                                  newvals.Add(kvp.Key, coords(arr(0)).Y.ToString)
                              Case "Easting"
                                  newvals.Add(kvp.Key, coords(arr(0)).X.ToString)
                              Case "Elevation"
                                  newvals.Add(kvp.Key, coords(arr(0)).Z.ToString)
                          End Select
                      End If
                  Next

                  ' The new values are gathered in a separate dictionary and copied afterwards
                  ' because writing into TagXData while enumerating it would throw
                  ' InvalidOperationException.
                  For Each kvp As KeyValuePair(Of String, String) In newvals
                      TagXData(kvp.Key) = newvals(kvp.Key)
                  Next
                  ' The edited dictionary is assigned back and passed to Points.Update to store
                  ' the changed values on the point.
                  TagBlk.Extended = TagXData
                  Points.Update(TagBlk)

              ' Curve label block: its dynamic properties give the chord direction and length and
              ' a label offset, and the block definition's text is regenerated from the curve
              ' label templates.
              Case "CL1"

#If nanoCAD Then
                  Dim ColBlk As BlockReference = Obj
#Else
                  Dim ColBlk As BlockReference = Obj
#End If

                  Dim ColAtrCol As Dictionary(Of String, String) = SupExtBlockRef.GetProperties(ColBlk)

                  ' The block rotation plus the "Angle" property is converted to an azimuth, and
                  ' the chord end ColPnt2 is placed that far along it from the insertion point.
                  Dim Brng As Double = GenMath.Math2Azimuth(ColBlk.Rotation + GenStrings.ToDouble(ColAtrCol("Angle")))
                  Dim Dist As Double = GenStrings.ToDouble(ColAtrCol("Distance"))
                  Dim LwrLftX = GenStrings.ToDouble(ColAtrCol("LabPnt X"))
                  Dim LwrLftY = GenStrings.ToDouble(ColAtrCol("LabPnt Y"))

                  Dim ColPnt1 As Point3d = ColBlk.Position
                  Dim ColPnt2 As Point3d = SupExtMath.PntPolar(ColPnt1, Brng, Dist)
                  ' The label point takes the mean Z of the two chord ends; its X and Y are the
                  ' "LabPnt" offsets added to the insertion point.
                  Dim LblElev = (ColPnt1.Z + ColPnt2.Z) / 2
                  Dim LwrLft As Point3d = New Point3d(ColPnt1.X + LwrLftX, ColPnt1.Y + LwrLftY, LblElev)

                  ' The curve is built from the start point, the label point and the end point,
                  ' and is disposed when the Using block ends.
                  Using Crv As ExtCurveX = New ExtCurveX(ColPnt1, LwrLft, ColPnt2)

                      ' Positions inside the block definition are in unscaled block units, so
                      ' world offsets are divided by the reference's scale factors; for example,
                      ' LabPnt X = 5 at X scale 2 gives 2.5.
                      Dim InsXfac As Double = LwrLftX / ColBlk.ScaleFactors.X
                      Dim InsYfac As Double = GenStrings.ToDouble(ColAtrCol("LabPnt Y")) / ColBlk.ScaleFactors.Y
                      Dim InsPnt As Point3d = New Point3d(InsXfac, InsYfac, ColBlk.Position.Z)

                      ' GotoPnt is the curve's centre expressed in the same scaled,
                      ' insertion-relative units as InsPnt; MapCommon.TextRadial gets both points
                      ' to place the text.
                      Dim XgoFac As Double = (Crv.CenPnt.X - ColPnt1.X) / ColBlk.ScaleFactors.X
                      Dim YgoFac As Double = (Crv.CenPnt.Y - ColPnt1.Y) / ColBlk.ScaleFactors.Y
                      Dim GotoPnt As Point3d = New Point3d(XgoFac, YgoFac, ColBlk.Position.Z)

                      Dim XspFac As Double = (ColPnt2.X - ColPnt1.X) / ColBlk.ScaleFactors.X
                      Dim YspFac As Double = (ColPnt2.Y - ColPnt1.Y) / ColBlk.ScaleFactors.Y

                      Dim objBlkRec As BlockTableRecord =
                                      ColBlk.BlockTableRecord.GetObject(OpenMode.ForWrite)
                      ' Clears the definition, with the "DBText" type name passed as the filter,
                      ' before the top and bottom texts are generated again.
                      SupExtBlockRec.EmptyContents(objBlkRec, New List(Of String)(New String() {"DBText"}))
                      Dim TxtEnt As New List(Of DBText)
                      Dim TxtStr As String

                      TxtStr = MapCommon.CrvTplEval(Crv, MapDefault.LblCrvTop)
                      TxtEnt.AddRange(MapCommon.TextRadial(TxtStr, GotoPnt, InsPnt).ToArray)

                      TxtStr = MapCommon.CrvTplEval(Crv, MapDefault.LblCrvBot)
                      TxtEnt.AddRange(MapCommon.TextRadial(TxtStr, GotoPnt, InsPnt, "", 1, 2).ToArray)

                      ' Each new text must be appended to the definition and registered with the
                      ' transaction; if it is not added as a new object, it is not stored with the
                      ' transaction.
                      For Each Txt As DBText In TxtEnt
                          objBlkRec.AppendEntity(Txt)
                          objTrn.AddNewlyCreatedDBObject(Txt, True)
                      Next
                      ' Refreshes the reference so that it shows the rewritten definition.
                      SupExtEntity.Update(ColBlk)

                  End Using

              ' Curve and line tables: they gather every "LabTagBlk" insert whose xdata key
              ' matches this table's key and write one row per tag, ordered by tag number.
              Case "CT1", "LT1"

                  If (TypeOf (Obj) Is Table) = False Then Exit Select

                  Dim Luprec As String = GenFormat.FormatStr(SupExtDatabase.ActDbs.Luprec)

                  Dim sd As New SortedDictionary(Of Integer, String)

                  Dim filList As New List(Of TypedValue)
                  filList.Add(New TypedValue(DxfCode.Start, "INSERT"))
                  filList.Add(New TypedValue(DxfCode.BlockName, "LabTagBlk"))
                  Dim selFilter As New IntelliCAD.EditorInput.SelectionFilter(filList.ToArray())
                  ' SelectAll scans the whole drawing; if the status is not OK, for example when
                  ' there are no matching blocks, sd stays empty and the table shrinks to its two
                  ' header rows.
                  Dim psRes As IntelliCAD.EditorInput.PromptSelectionResult = SupExtEditor.ActEdt.SelectAll(selFilter)
                  If psRes.Status = IntelliCAD.EditorInput.PromptStatus.OK Then
                      Dim objIds() As ObjectId = psRes.Value.GetObjectIds()
                      For Each objId As ObjectId In objIds
                          Dim br As BlockReference = objId.GetObject(OpenMode.ForRead)

                          Dim xdata = br.GetXDataForApplication("DSMW_UPDATE").AsArray
                          If CStr(xdata(1).Value) = CStr(XInfoArr(1).Value) Then
                              Dim TAGATT = SupExtBlockRef.GetAttributes(br)("TAGATT")
                              Dim LOCATT = SupExtPoint3d.ToStringXYZ(br.Position)
                              ' The tag number comes from the "TAGATT" text after its first
                              ' character; for example, "L12" sorts as 12. A second tag with the
                              ' same number makes sd.Add throw ArgumentException.
                              Dim SEQNUM = GenStrings.ToInteger(TAGATT.Substring(1))
                              Dim SYMHND = xdata(2).Value.ToString
                              ' Tag text, position and the stored curve handle are packed into one
                              ' string separated by "¦", and split again when the rows are filled.
                              sd.Add(SEQNUM, TAGATT & "¦" & LOCATT & "¦" & SYMHND)
                          End If
                      Next
                  End If

                  Dim CTab As Table = Obj
                  ' Rows 0 and 1 are the title and column headers, so a table needs sd.Count + 2
                  ' rows; for example, 5 rows and 6 tags insert 3 rows at index 2, and 10 rows and
                  ' 6 tags delete 2 rows.
                  If CTab.Rows.Count < sd.Count + 2 Then
                      Dim RowAdd As Integer = sd.Count - CTab.Rows.Count + 2
                      CTab.InsertRows(2, 1, RowAdd)
                  ElseIf CTab.Rows.Count > sd.Count + 2 Then
                      Dim RowDel As Integer = CTab.Rows.Count - sd.Count - 2
                      CTab.DeleteRows(2, RowDel)
                  End If
                  ' The last row serves as the formatting pattern: every data row copies its
                  ' height, alignment, style and text height, and is blanked before the values are
                  ' written.
                  Dim LastRow As Integer = CTab.Rows.Count - 1

                  For CelRow As Integer = 2 To CTab.Rows.Count - 1
                      CTab.Rows(CelRow).Height = CTab.Rows(LastRow).Height
                      For CelCol = 0 To CTab.Columns.Count - 1
                          CTab.Cells(CelRow, CelCol).Alignment = CTab.Cells(LastRow, CelCol).Alignment
                          CTab.Cells(CelRow, CelCol).Style = CTab.Cells(LastRow, CelCol).Style
                          CTab.Cells(CelRow, CelCol).TextHeight = CTab.Cells(LastRow, CelCol).TextHeight
                          CTab.Cells(CelRow, CelCol).Value = ""
                      Next
                  Next

                  ' Rows are filled in ascending tag number because the SortedDictionary
                  ' enumerates its keys in order.
                  Dim ValRow As Integer = 2
                  For Each Ent As KeyValuePair(Of Integer, String) In sd
                      Dim TagArr As String() = Ent.Value.Split("¦"c)
                      Dim BlgVal As Double = 0
                      Dim PntStr = TagArr(2)
                      Dim CrvOid As ObjectId = ObjectId.Null
                      Dim PntCrd As Point3d = SupExtPoint3d.Str2P3D(TagArr(1))
                      ' Only tags inside the current view extents are handled because the
                      ' nearest-point snap below works on what is displayed; other tags get an
                      ' echoed message and a blank row.
                      If SupExtExtents3d.Encloses(SupExtEditor.CurrExtents(SupExtEditor.ActEdt), PntCrd, False) = True Then
                          Dim PntSnp As Point3d = SupExtEditor.ActEdt.Snap("_nea", PntCrd)
                          ' The handle is stored as hex text; this parse is outside the Try, so
                          ' text that is not valid hex, or exceeds Integer range, throws here.
                          Dim Hndl As Integer = Integer.Parse(PntStr, NumberStyles.HexNumber)
                          Try
                              ' With createIfNotFound False, an unknown handle throws, and the
                              ' Catch then looks for the curve geometrically around the snapped
                              ' point.
                              CrvOid = SupExtDatabase.ActDbs.GetObjectId(False, New Handle(Hndl), 0)
                          Catch exi As Teigha.Runtime.Exception
                              ' The fallback selects arcs, lines and polylines that cross a 0.2 by
                              ' 0.2 square centred on the snapped point; a curve is used only when
                              ' exactly one is found, otherwise CrvOid stays Null and the row
                              ' stays blank.
                              Dim ptl As New Point3d(PntSnp.X - 0.1, PntSnp.Y - 0.1, PntSnp.Z)
                              Dim pth As New Point3d(PntSnp.X + 0.1, PntSnp.Y + 0.1, PntSnp.Z)
                              Dim exn As New Extents3d(ptl, pth)
                              Dim crsList As New List(Of TypedValue)
                              crsList.Add(New TypedValue(DxfCode.Start, "ARC,LINE,LWPOLYLINE,POLYLINE"))
                              Dim crsFilter As New IntelliCAD.EditorInput.SelectionFilter(crsList.ToArray)
                              Dim crsRes As IntelliCAD.EditorInput.PromptSelectionResult =
                                  SupExtEditor.ActEdt.SelectCrossingWindow(exn.MinPoint, exn.MaxPoint, crsFilter)
                              If crsRes.Status = IntelliCAD.EditorInput.PromptStatus.OK Then
                                  Dim oids As New List(Of ObjectId)(crsRes.Value.GetObjectIds)
                                  If oids.Count = 1 Then
                                      CrvOid = oids(0)
                                  End If
                              End If
                          End Try
                          If CrvOid.IsValid = True Then
                              Dim SegBeg As Point3d
                              Dim SegEnd As Point3d
                              Dim BlgArc As CircularArc3d = New CircularArc3d()
                              Dim CrvEnt As Entity = CrvOid.GetObject(OpenMode.ForRead)
                              ' The last part of the .NET type name picks the handling; for types
                              ' not matched here, SegBeg and SegEnd keep their default value and
                              ' BlgArc stays the empty arc created above.
                              Select Case GenStrings.SplitLast(CrvEnt.GetType.ToString, "")
                                  Case "Arc"
                                      Dim ArcEnt = CType(CrvEnt, Arc)
                                      SegBeg = ArcEnt.StartPoint
                                      SegEnd = ArcEnt.EndPoint
                                      ' For an Arc, the chord runs between its start and end
                                      ' points, and the three-point arc through its midpoint
                                      ' supplies delta, length and radius.
                                      BlgArc = New CircularArc3d(SegBeg, SupExtArc.MidPoint(ArcEnt), SegEnd)
                                  Case "Line"
                                      Dim Lin = CType(CrvEnt, Line)
                                      SegBeg = Lin.StartPoint
                                      SegEnd = Lin.EndPoint
                                  Case "Polyline"
                                      Dim Ply = CType(CrvEnt, Polyline)
                                      Dim PntArr As New List(Of Point3d)
                                      For PlyVtx = 0 To Ply.NumberOfVertices - 1
                                          PntArr.Add(Ply.GetPoint3dAt(PlyVtx))
                                      Next
                                      ' The floor of the value SupExtCurve.Segment returns for the
                                      ' snapped point is used as the vertex index of the segment;
                                      ' for example, 2.37 selects the segment from vertex 2 to
                                      ' vertex 3.
                                      Dim Seg As Integer = CInt(Math.Floor(SupExtCurve.Segment(Ply, PntSnp)))
                                      SegBeg = PntArr(Seg)
                                      ' On the last vertex the segment end wraps to vertex 0,
                                      ' which is the closing segment of a closed polyline.
                                      If Seg < PntArr.Count - 1 Then
                                          SegEnd = PntArr(Seg + 1)
                                      Else
                                          SegEnd = PntArr(0)
                                      End If
                                      ' A nonzero bulge makes the segment an arc, rebuilt from the
                                      ' chord, the bulge and a direction taken from the bulge's
                                      ' sign; straight segments leave BlgArc empty.
                                      BlgVal = Ply.GetBulgeAt(Seg)
                                      If BlgVal <> 0 Then
                                          BlgArc = CircularArcBy.ChordBulge(SegBeg, SegEnd, BlgVal, ExtCircularArc.ArcDirFromBulge(BlgVal))
                                      End If
                              End Select
                              ' Bearing and distance are always those of the chord from SegBeg to
                              ' SegEnd, and the distance uses the drawing's linear precision
                              ' format.
                              Dim PntBrg As Double = SupExtMath.Azimuth(SegBeg, SegEnd)
                              Dim PntDst As Double = SupExtMath.Distance(SegBeg, SegEnd)
                              Dim BrgStr = GenFormat.FmtBearing(PntBrg)
                              Dim DstStr = Format(PntDst, Luprec)

                              For CelCol = 0 To CTab.Columns.Count - 1
                                  ' Columns are matched by the header text in row 1, compared in
                                  ' upper case, and English and Spanish headers are accepted;
                                  ' cells under any other header are set to "".
                                  Select Case CTab.Cells(1, CelCol).TextString.ToUpper
                                      Case "LINE", "CURVE", "LÍNEA", "CURVA"
                                          CTab.Cells(ValRow, CelCol).Value = TagArr(0)
                                      Case "BEARING", "RUMBO", "COJINETE"
                                          CTab.Cells(ValRow, CelCol).Value = BrgStr
                                      Case "DISTANCE", "CHORD", "DISTANCIA"
                                          CTab.Cells(ValRow, CelCol).Value = DstStr
                                      Case "DELTA"
                                          ' Delta is the arc's interior angle converted to degrees
                                          ' and formatted as degrees, minutes and seconds with 0
                                          ' decimals.
                                          CTab.Cells(ValRow, CelCol).Value = GenFormat.FmtDmsAng(GenDouble.ToDegrees(ExtCircularArc.InteriorAngle(BlgArc)), 0)
                                      Case "LENGTH", "LONGITUD"
                                          CTab.Cells(ValRow, CelCol).Value = Format(ExtCircularArc.ArcLength2D(BlgArc), Luprec)
                                      Case "RADIUS", "RADIO"
                                          CTab.Cells(ValRow, CelCol).Value = Format(BlgArc.Radius, Luprec)
                                      Case Else
                                          CTab.Cells(ValRow, CelCol).Value = ""
                                  End Select
                              Next
                              BlgArc.Dispose()
                          End If
                      Else
                          SupExtEditor.EchoString(SupExtEditor.ActEdt, "DS> Unable to snap to point outside viewport !!!", True)
                      End If
                      ' The row index advances even for skipped tags, so each sequence number
                      ' keeps its own row.
                      ValRow += 1
                  Next

              Case "CLM"


              ' Distance/direction label block: its dynamic properties give bearing and distance,
              ' which fill the top and bottom line templates.
              Case "DD1"

#If nanoCAD Then
                  Dim DimBlk As BlockReference = Obj
#Else
                  Dim DimBlk As BlockReference = Obj
#End If
                  Dim AtrCol As Dictionary(Of String, String) = SupExtBlockRef.GetAttributes(DimBlk)
                  Dim PrpCol As Dictionary(Of String, String) = SupExtBlockRef.GetProperties(DimBlk)

                  ' A block with no dynamic properties cannot supply "Angle" and "Distance", so it
                  ' is left unchanged.
                  If PrpCol.Count > 0 Then

                      Dim Brng As Double = GenMath.Math2Azimuth(DimBlk.Rotation + GenStrings.ToDouble(PrpCol("Angle")))
                      Dim Dist As Double = GenStrings.ToDouble(PrpCol("Distance"))

                      Dim TpLn1Txt As String = MapDefault.LblLinTop
                      Dim TpLn2Txt As String = MapDefault.LblLinBot
                      ' Tokens take the form [BR,n], [HD,n], [NA,n] and [SA,n] with n from 0 to 8
                      ' decimals; a template that does not contain the digit n skips that pass.
                      For I As Integer = 0 To 8
                          If TpLn1Txt.Contains(I.ToString) = True Then
                              ' Only the top line replaces spaces inside the formatted bearing
                              ' with MapDefault.GenBrgSpc; the bottom line keeps the spaces.
                              If TpLn1Txt.Contains("[BR,") = True Then TpLn1Txt = TpLn1Txt.Replace("[BR," & I.ToString & "]", GenFormat.FmtBearing(Brng, I).Replace(" ", MapDefault.GenBrgSpc))
                              ' The distance uses a custom format of n zeros; for example, [HD,2]
                              ' gives "0.00", so 12.3456 becomes "12.35".
                              If TpLn1Txt.Contains("[HD,") = True Then TpLn1Txt = TpLn1Txt.Replace("[HD," & I.ToString & "]", Dist.ToString("0." & StrDup(I, "0")))
                              If TpLn1Txt.Contains("[NA,") = True Then TpLn1Txt = TpLn1Txt.Replace("[NA," & I.ToString & "]", GenFormat.FmtDmsAng(Brng, I))
                              ' [SA,n] formats the bearing after GenMath.AzimuthSouth, whereas
                              ' [NA,n] formats the azimuth as is.
                              If TpLn1Txt.Contains("[SA,") = True Then TpLn1Txt = TpLn1Txt.Replace("[SA," & I.ToString & "]", GenFormat.FmtDmsAng(GenMath.AzimuthSouth(Brng), I))
                          End If
                          If TpLn2Txt.Contains(I.ToString) = True Then
                              If TpLn2Txt.Contains("[BR,") = True Then TpLn2Txt = TpLn2Txt.Replace("[BR," & I.ToString & "]", GenFormat.FmtBearing(Brng, I))
                              If TpLn2Txt.Contains("[HD,") = True Then TpLn2Txt = TpLn2Txt.Replace("[HD," & I.ToString & "]", Dist.ToString("0." & StrDup(I, "0")))
                              If TpLn2Txt.Contains("[NA,") = True Then TpLn2Txt = TpLn2Txt.Replace("[NA," & I.ToString & "]", GenFormat.FmtDmsAng(Brng, I))
                              If TpLn2Txt.Contains("[SA,") = True Then TpLn2Txt = TpLn2Txt.Replace("[SA," & I.ToString & "]", GenFormat.FmtDmsAng(GenMath.AzimuthSouth(Brng), I))
                          End If
                      Next
                      AtrCol("TOPLINE") = TpLn1Txt
                      AtrCol("BOTLINE") = TpLn2Txt
                      SupExtBlockRef.SetAttributes(DimBlk, AtrCol)

                      ' With MapDefault.LblTxtOri set, the attributes are also reoriented after
                      ' their text changes.
                      If MapDefault.LblTxtOri = True Then
                          SupExtBlockRef.AttrOrient(DimBlk)
                      End If

                  End If

              ' Offset feature curve: a second xdata chain, "DSMW_FEALNKOFS", lists the offset
              ' copies to make from this curve.
              Case "FLO"

#If nanoCAD Then
                  Dim CurEnt As Entity = Obj
#Else
                  Dim CurEnt = Obj
#End If
                  Dim XRbf = Obj.GetXDataForApplication("DSMW_FEALNKOFS")

                  If XRbf Is Nothing Then Exit Select

                  Dim XArr = XRbf.AsArray

                  If XArr Is Nothing Then Exit Select

                  Dim CrvEnt As Curve = CurEnt

                  ' Only format "1.0" is read: element 2 is the offset side, element 3 the copy
                  ' count, then one triple per copy (entity distance, text distance, symbol handle
                  ' in hex).
                  If XArr(1).Value = "1.0" Then

                      Dim OfsSide As String = XArr(2).Value
                      Dim CopCnt As Integer = XArr(3).Value
                      Dim ItmIdx As Integer = 4

                      ' ItmIdx advances by 3 per copy; for example, with two copies, the triples
                      ' are read from elements 4 to 6 and 7 to 9.
                      For I As Integer = 1 To CopCnt

                          Dim EntDst As Double = XArr(ItmIdx + 0).Value
                          Dim TxtDst As Double = XArr(ItmIdx + 1).Value
                          Dim SymHnd As Long = Integer.Parse(XArr(ItmIdx + 2).Value.ToString, NumberStyles.HexNumber)

                          ' A zero handle means no symbol entity, so no offset is made for that
                          ' triple.
                          If SymHnd > 0 Then

                              Dim SymOid As ObjectId = SupExtDatabase.ActDbs.GetObjectId(False, New Handle(SymHnd), 0)
#If nanoCAD Then
                              Dim SymEnt As Entity = SymOid.GetObject(OpenMode.ForRead)
#Else
                              Dim SymEnt As Entity = SymOid.GetObject(OpenMode.ForRead)
#End If
                              Dim CopArr = SupExtCurve.Offsets(CrvEnt, OfsSide, EntDst, TxtDst)

                              ' An offset that yields exactly one curve takes the symbol's color,
                              ' layer and linetype, and SwpDic records symbol id to new curve; any
                              ' other result count puts all the created ids into DelLst.
                              If CopArr.Count = 1 Then
                                  Dim CopOid As ObjectId = CopArr(0)
                                  Dim CopCrv As Curve = CopOid.GetObject(OpenMode.ForWrite)
                                  CopCrv.Color = SymEnt.Color
                                  CopCrv.LayerId = SymEnt.LayerId
                                  CopCrv.LinetypeId = SymEnt.LinetypeId
                                  SwpDic.Add(SymOid, CopArr(0))
                              Else
                                  DelLst.AddRange(CopArr.ToArray)
                              End If

                          End If

                          ItmIdx += 3
                      Next

                  End If


              ' Forwarding tag: element 2 is a hex handle, and the object it names is updated
              ' instead, recursively, in the same transaction.
              Case "FL1"

                  Dim HndVal As Long = Integer.Parse(XInfoArr(2).Value.ToString, NumberStyles.HexNumber)
                  Dim SymOid As ObjectId = SupExtDatabase.ActDbs.GetObjectId(False, New Handle(HndVal), 0)
                  ObjectUpdate(SymOid)

              Case "FLM"

              ' Field refresh: for a block reference, each attribute that has fields is updated;
              ' any other object is updated only if it has fields itself.
              Case "FU1"

                  If TypeOf (Obj) Is BlockReference Then
                      Using TxtFld As BlockReference = Obj
                          Dim AttCol As AttributeCollection = TxtFld.AttributeCollection
                          For Each AttOid As ObjectId In AttCol
                              ' Each attribute is opened for write because updating a field
                              ' changes its stored text.
                              Using Att As AttributeReference = AttOid.GetObject(OpenMode.ForWrite)
                                  If Att.HasFields Then
                                      SupExtText.FieldUpdate(Att)
                                  End If
                              End Using
                          Next
                      End Using
                  ElseIf Obj.HasFields Then
                      SupExtText.FieldUpdate(Obj)
                  End If

              ' Leader labels: LC1 writes the start point's coordinates, and LS1 describes the
              ' line or arc found under the start point; the result goes into the leader's MText.
              Case "LC1", "LS1"

                  ' "???" remains as the text when LS1 cannot find suitable snap points.
                  Dim CurTxt = "???"
                  Dim LeaEnt As Leader = Obj
                  Dim PntCrd = LeaEnt.StartPoint
                  Select Case XInfoArr(1).Value
                      Case "LC1"
                          CurTxt = MapDefault.LblLeaCrd
                          For FldNum As Integer = 0 To 8
                              ' [NC,n], [EC,n] and [ZC,n] are the start point's Y, X and Z with n
                              ' fixed decimals; for example, [NC,2] with Y = 5000.126 gives
                              ' "5000.13".
                              CurTxt = CurTxt.Replace("[NC," & FldNum.ToString & "]", PntCrd.Y.ToString("f" & FldNum.ToString))
                              CurTxt = CurTxt.Replace("[EC," & FldNum.ToString & "]", PntCrd.X.ToString("f" & FldNum.ToString))
                              CurTxt = CurTxt.Replace("[ZC," & FldNum.ToString & "]", PntCrd.Z.ToString("f" & FldNum.ToString))
                          Next
                      Case "LS1"

                          ' The leader is erased only for the duration of the snaps, so that they
                          ' hit the geometry under its start point rather than the leader itself,
                          ' and is unerased right after.
                          LeaEnt.Erase(True)

                          Dim CntPnt = SupExtEditor.GetOsnap(SupExtEditor.ActEdt, PntCrd, "_CEN", True)
                          Dim MidPnt = SupExtEditor.GetOsnap(SupExtEditor.ActEdt, PntCrd, "_MID", True)
                          Dim EndPnt = SupExtEditor.GetOsnap(SupExtEditor.ActEdt, PntCrd, "_END", True)
                          LeaEnt.Erase(False)
                          ' A snap result equal to the default Point3d counts as not found; a
                          ' midpoint and an endpoint are required before any text is written.
                          If MidPnt.Equals(CType(Nothing, Point3d)) = False Then
                              If EndPnt.Equals(CType(Nothing, Point3d)) = False Then
                                  ' No centre snap means a straight line; its far end is found by
                                  ' going from the endpoint through the midpoint for twice their
                                  ' distance.
                                  If CntPnt.Equals(CType(Nothing, Point3d)) = True Then
                                      Dim LinPnt As Point3d = SupExtMath.PntPolar(EndPnt, SupExtMath.Azimuth(EndPnt, MidPnt), SupExtMath.Distance(EndPnt, MidPnt) * 2)
                                      Dim TexPnt As New List(Of Point3d) From {MidPnt, EndPnt, CntPnt}
                                      ' The line text is set only if the start point is not equal
                                      ' to the average of the mid, end and centre points.
                                      If SupExtMath.PntEqual(PntCrd, SupExtPoint3d.Average(TexPnt)) = False Then
                                          CurTxt = MapCommon.LinTplEval(LinPnt, EndPnt, MapDefault.LblLeaLin)
                                      End If
                                  Else
                                      ' With a centre, the arc's other end is placed on the circle
                                      ' through the midpoint at the midpoint's bearing offset by
                                      ' TexBot, on the side chosen by the clockwise test; that
                                      ' point, the midpoint and the endpoint define the curve for
                                      ' the template.
                                      Dim CrvPnt As Point3d = Point3d.Origin
                                      Dim TexBot = SupExtMath.AngleInt(CntPnt, MidPnt, EndPnt)
                                      ' Adding 360 to the bearing keeps it positive when TexBot is
                                      ' subtracted from it.
                                      Dim BrgToP = SupExtMath.Azimuth(CntPnt, MidPnt) + 360.0
                                      Dim BrgToE = SupExtMath.Azimuth(CntPnt, EndPnt)
                                      Dim CrvPnts = New List(Of Point3d) From {MidPnt, EndPnt, CntPnt}
                                      If SupExtPoint3d.Clockwise(CrvPnts) = True Then
                                          CrvPnt = SupExtMath.PntPolar(CntPnt, BrgToP - TexBot, SupExtMath.Distance(CntPnt, MidPnt))
                                      Else
                                          CrvPnt = SupExtMath.PntPolar(CntPnt, BrgToP + TexBot, SupExtMath.Distance(CntPnt, MidPnt))
                                      End If
                                      CurTxt = MapCommon.CrvTplEval(New ExtCurveX(CrvPnt, MidPnt, EndPnt), MapDefault.LblLeaCrv)
                                  End If
                              End If
                          End If

                  End Select
                  ' Both leader branches end here, writing CurTxt into the MText that the leader's
                  ' Annotation id points to.
                  Dim MtxOid As ObjectId = LeaEnt.Annotation
                  Dim Mtxt As MText = MtxOid.GetObject(OpenMode.ForWrite)
                  Mtxt.Contents = CurTxt

              ' Linetype legend table: one row per linetype used in model space, each with a
              ' sample block, the name and the description.
              Case "LL1"

                  If TypeOf (Obj) Is Table Then

                      Dim LtpTab As Table = CType(Obj, Table)

                      ' Xdata gives the sample block name prefix, the height of the sample in the
                      ' table and the linetype scale for the sample line.
                      Dim LbkStr As String = XInfoArr(2).Value
                      Dim LbkHgt = CType(XInfoArr(3).Value, Single)
                      Dim LbkGap = CType(XInfoArr(4).Value, Single)

                      SupExtDatabase.BlockCommentDict(SupExtDatabase.ActDbs)
                      Dim LtpDic As Dictionary(Of String, String) = SupExtDatabase.LtypeCommentDict(SupExtDatabase.ActDbs, False)

                      Dim mSpaceRec As BlockTableRecord = SupExtDatabase.ModelSpace(SupExtDatabase.ActDbs, OpenMode.ForWrite)
                      Dim LtpSrt As New SortedDictionary(Of String, String)
                      ' Collect linetype(s) into dictionary sorted by unique key so each is processed once only...
                      For Each acId As ObjectId In mSpaceRec
                          Dim acEnt As Entity = acId.GetObject(OpenMode.ForRead)
                          Dim LtpNam As String = acEnt.Linetype
                          If LtpNam.ToUpper = "BYLAYER" Then
                              LtpNam = CType(CType(acEnt.LayerId.GetObject(OpenMode.ForRead), LayerTableRecord).LinetypeObjectId.GetObject(OpenMode.ForRead), LinetypeTableRecord).Name
                          End If
                          If LtpSrt.ContainsKey(LtpNam) = False Then
                              ' Every linetype found must have an entry in LtpDic, or the lookup
                              ' throws KeyNotFoundException.
                              LtpSrt.Add(LtpNam, LtpDic(LtpNam))
                          End If
                      Next
                      LtpSrt.Remove("ByLayer")

                      Dim blkTbl As BlockTable = SupExtDatabase.ActDbs.BlockTableId.GetObject(OpenMode.ForWrite)

                      For Each kvp As KeyValuePair(Of String, String) In LtpSrt

                          ' Each sample block is named prefix + linetype in upper case; an
                          ' existing block is emptied and redrawn, so a changed gap value still
                          ' takes effect.
                          Dim BlkNam = LbkStr.ToUpper & kvp.Key.ToUpper

                          If blkTbl.Has(BlkNam) = False Then 'Not already defined...

                              Dim BlkOid As ObjectId = SupExtDatabase.BlockAdd(SupExtDatabase.ActDbs, BlkNam)
                              ' The sample is a 10-unit line from (0,0) to (10,0), drawn in that
                              ' linetype and with LbkGap as its linetype scale.
                              Dim LinOid As ObjectId = SupExtBlockRec.AddLine(BlkOid.GetObject(OpenMode.ForWrite), 0, 0, 10, 0)
                              Dim LinEnt As Line = LinOid.GetObject(OpenMode.ForWrite)
                              LinEnt.Linetype = kvp.Key
                              LinEnt.LinetypeScale = LbkGap

                          Else

                              Dim BlkRec As BlockTableRecord = SupExtDatabase.BlockRecByName(SupExtDatabase.ActDbs, BlkNam, OpenMode.ForWrite)
                              SupExtBlockRec.EmptyContents(BlkRec)
                              Dim LinOid As ObjectId = SupExtBlockRec.AddLine(BlkRec, 0, 0, 10, 0)
                              Dim LinEnt As Line = LinOid.GetObject(OpenMode.ForWrite)
                              LinEnt.Linetype = kvp.Key
                              LinEnt.LinetypeScale = LbkGap

                          End If

                      Next

                      ' Sets the number of data rows to one per linetype; FirstRow gives the first
                      ' data row, and the columns are matched by column name rather than header
                      ' text.
                      SupExtTable.SetDataRowCount(LtpTab, LtpSrt.Count)
                      Dim ItmRow As Integer = SupExtTable.FirstRow(LtpTab)

                      For Each kvp As KeyValuePair(Of String, String) In LtpSrt
                          For ItmCol = 0 To LtpTab.Columns.Count - 1
                              Select Case LtpTab.Columns(ItmCol).Name
                                  Case "Example"
                                      ' The block name is passed without upper-casing here, which
                                      ' still finds the block because block names are not
                                      ' case-sensitive in a drawing database.
                                      SupExtTable.SetBlock(LtpTab, ItmRow, ItmCol, LbkStr & kvp.Key, LbkHgt)
                                  Case "Name"
                                      LtpTab.Cells(ItmRow, ItmCol).Value = kvp.Key
                                  Case "Description"
                                      LtpTab.Cells(ItmRow, ItmCol).Value = kvp.Value
                              End Select
                          Next
                          ItmRow += 1
                      Next

                      ' The layout is regenerated so row sizes and inserted sample blocks are
                      ' recomputed after the edits.
                      LtpTab.GenerateLayout()

                  End If

              ' Parametric arc or line: xdata holds ids of point blocks, and the geometry is
              ' refitted through their insertion points.
              Case "PLG"
                  If ObjOid.ObjectClass.Name = "AcDbArc" Then
                      ' The object is opened again by id as an Arc; in the else branch it is
                      ' opened as a Line, with its block ids read from elements 2 and 3 rather
                      ' than 3 to 5.
                      Using PlgArc As Arc = CType(ObjOid.GetObject(OpenMode.ForWrite), Arc)
                          Dim PlgArr As System.Array = Obj.GetXDataForApplication("DSMW_UPDATE").AsArray
                          Dim PlgTyp As String = CType(PlgArr(2).Value, String)
                          Dim BegOid = SupExtObjectId.ObjMix2Oid(PlgArr(3).Value)
                          Dim MidOid = SupExtObjectId.ObjMix2Oid(PlgArr(4).Value)
                          Dim EndOid = SupExtObjectId.ObjMix2Oid(PlgArr(5).Value)
                          Dim BegPnt As Point3d
                          Dim MidPnt As Point3d
                          Dim EndPnt As Point3d
                          ' Positions are read only if all three ids are valid; otherwise the
                          ' points stay at their defaults, and SupExtPoint3d.IsValid then decides
                          ' whether the arc is changed.
                          If BegOid.IsValid AndAlso MidOid.IsValid AndAlso EndOid.IsValid Then
                              BegPnt = CType(BegOid.GetObject(OpenMode.ForRead), BlockReference).Position
                              MidPnt = CType(MidOid.GetObject(OpenMode.ForRead), BlockReference).Position
                              EndPnt = CType(EndOid.GetObject(OpenMode.ForRead), BlockReference).Position
                          End If

                          If (SupExtPoint3d.IsValid(BegPnt) = True AndAlso SupExtPoint3d.IsValid(MidPnt) = True AndAlso SupExtPoint3d.IsValid(EndPnt) = True) Then
                              ' The three points are flattened with a Z of 0 before the arc is
                              ' fitted through them.
                              Dim BegP2d = SupExtPoint3d.Flattened(BegPnt, 0)
                              Dim MidP2d = SupExtPoint3d.Flattened(MidPnt, 0)
                              Dim EndP2d = SupExtPoint3d.Flattened(EndPnt, 0)
                              Using IsoArc As New CircularArc3d(BegP2d, MidP2d, EndP2d)
                                  ' CircularArc3d measures its angles from its ReferenceVector,
                                  ' while Arc measures them from the plane's X axis; adding the
                                  ' reference vector's angle on that plane converts the one to the
                                  ' other.
                                  Dim RefAng As Double = IsoArc.ReferenceVector.AngleOnPlane(New Plane(IsoArc.Center, IsoArc.Normal))
                                  PlgArc.Center = IsoArc.Center
                                  PlgArc.Normal = IsoArc.Normal
                                  PlgArc.StartAngle = IsoArc.StartAngle + RefAng
                                  PlgArc.EndAngle = IsoArc.EndAngle + RefAng
                                  PlgArc.Radius = IsoArc.Radius
                              End Using
                          End If
                      End Using
                  ElseIf ObjOid.ObjectClass.Name = "AcDbLine" Then
                      Using Lin As Line = CType(ObjOid.GetObject(OpenMode.ForWrite), Line)
                          Dim PlgArr As System.Array = Obj.GetXDataForApplication("DSMW_UPDATE").AsArray
                          Dim BegOid = SupExtObjectId.ObjMix2Oid(PlgArr(2).Value)
                          Dim EndOid = SupExtObjectId.ObjMix2Oid(PlgArr(3).Value)
                          Dim BegPnt As Point3d
                          Dim EndPnt As Point3d
                          If BegOid.IsValid AndAlso EndOid.IsValid Then
                              BegPnt = CType(BegOid.GetObject(OpenMode.ForRead), BlockReference).Position
                              EndPnt = CType(EndOid.GetObject(OpenMode.ForRead), BlockReference).Position
                          End If
                          If SupExtPoint3d.IsValid(BegPnt) = True AndAlso SupExtPoint3d.IsValid(EndPnt) = True Then
                              Lin.StartPoint = BegPnt
                              Lin.EndPoint = EndPnt
                          End If
                      End Using
                  End If

              ' Point table: lists every point of a group, optionally with station and offset
              ' along a named alignment.
              Case "PT1"

                  If TypeOf (Obj) Is Table Then

                      Dim PntTab As Table = CType(Obj, Table)

                      ' Xdata gives the alignment name (which may be blank), the point group name
                      ' and a title template containing [AliNam].
                      Dim AliNam As String = XInfoArr(2).Value
                      Dim ItmGrp As String = XInfoArr(3).Value
                      Dim TtlTxt As String = XInfoArr(4).Value

                      Dim Luprec As String = GenFormat.FormatStr(SupExtDatabase.ActDbs.Luprec)

                      Dim CurSta As Double = 0.0
                      Dim CurOfs As Double = 0.0

                      Dim StaFmt As String = MapDefault.AliStaFmt

                      Dim AliOid As ObjectId = ObjectId.Null
                      If GenStrings.IsValid(AliNam) = True Then
                          AliOid = Alignments.GetInfo(AliNam).HorOid
                      End If

                      Dim GrpLst As List(Of SurveyPoint) = Points.GetGroup(ItmGrp)

                      ' The table is resized to title + header + one row per point, and rows from
                      ' 3 onward copy height, alignment and text height from row 2.
                      PntTab.SetSize(GrpLst.Count + 2, PntTab.Columns.Count)

                      For CelRow = 3 To PntTab.Rows.Count - 1
                          PntTab.Rows(CelRow).Height = PntTab.Rows(2).Height
                          For CelCol = 0 To PntTab.Columns.Count - 1
                              PntTab.Cells(CelRow, CelCol).Alignment = PntTab.Cells(2, CelCol).Alignment
                              PntTab.Cells(CelRow, CelCol).TextHeight = PntTab.Cells(2, CelCol).TextHeight
                          Next
                      Next

                      PntTab.Cells(0, 0).Value = TtlTxt.Replace("[AliNam]", AliNam)

                      Dim ItmRow As Integer = 2
                      For Each ItmPnt As SurveyPoint In GrpLst

                          If AliOid.IsValid = True Then
                              ' The station and offset are computed only when the alignment
                              ' resolved to a valid id; otherwise those columns are left blank.
                              Alignments.StationOffset(AliOid, ItmPnt.Northing, ItmPnt.Easting, CurSta, CurOfs)
                          End If

                          For ItmCol = 0 To PntTab.Columns.Count - 1
                              ' Columns are matched by the header text in row 1, in upper case, in
                              ' English or Spanish; LATITUDE and LONGITUDE have no action, so
                              ' those cells are not written.
                              Select Case PntTab.Cells(1, ItmCol).TextString.ToUpper
                                  Case "POINT", "PUNTO"
                                      PntTab.Cells(ItmRow, ItmCol).Value = ItmPnt.Point
                                  Case "NORTH", "NORTHING", "NORTE"
                                      PntTab.Cells(ItmRow, ItmCol).Value = ItmPnt.Northing.ToString(Luprec)
                                  Case "EAST", "EASTING", "ESTE"
                                      PntTab.Cells(ItmRow, ItmCol).Value = ItmPnt.Easting.ToString(Luprec)
                                  Case "ELEV", "ELEVATION", "ELEVACIÓN"
                                      PntTab.Cells(ItmRow, ItmCol).Value = ItmPnt.Elevation.ToString(Luprec)
                                  Case "DESCRIPTION", "DESCRIPCIÓN"
                                      PntTab.Cells(ItmRow, ItmCol).Value = ItmPnt.RawDescription
                                  Case "STATION", "ESTACIÓN"
                                      ' The station uses MapDefault.AliStaFmt, and other distances
                                      ' use the drawing's linear precision format.
                                      PntTab.Cells(ItmRow, ItmCol).Value = IIf(AliOid.IsValid = True, CurSta.ToString(StaFmt), "")
                                  Case "OFFSET", "COMPENSAR"
                                      PntTab.Cells(ItmRow, ItmCol).Value = IIf(AliOid.IsValid = True, CurOfs.ToString(Luprec), "")
                                  Case "LATITUDE", "LATITUD"

                                  Case "LONGITUDE", "LONGITUD"

                                  Case Else
                                      PntTab.Cells(ItmRow, ItmCol).Value = ""
                              End Select
                          Next
                          ItmRow += 1
                      Next

                      PntTab.GenerateLayout()

                  End If

              ' Slope arrow block: it is dropped onto a named surface and turned toward the
              ' direction of the smallest grade found around it, with the grade as the label.
              Case "SA1"

#If nanoCAD Then
                  Dim SymBlk As BlockReference = Obj
#Else
                  Dim SymBlk As BlockReference = Obj
#End If
                  Dim BrgDeg As Double = SymBlk.Rotation

                  Dim AtrCol As Dictionary(Of String, String) = SupExtBlockRef.GetAttributes(SymBlk)
                  Dim SurNam As String = SupExtEntity.GetExtended(SymBlk)("SURNAM")
                  ' The surface name comes from the block's "SURNAM" extended data; a value not
                  ' above -32767 takes the else branch.
                  Dim ZsfVal As Double = TorneTix.Surfaces.ElevAtPoint(SymBlk.Position, SurNam)

                  If ZsfVal > -32767 Then

                      SymBlk.Position = New Point3d(SymBlk.Position.X, SymBlk.Position.Y, ZsfVal)

                      Dim MinGrd As Double = Double.MaxValue
                      Dim MinDeg As Double = 0
                      Dim ZsfPnt As Point3d

                      ' Samples are taken 2 units from the insertion point every 3 degrees from 0
                      ' through 360, 121 in all, and the sample with the lowest GradePerc is kept.
                      For Deg As Double = 0 To 360 Step 3

                          Dim CruPnt As Point3d = SupExtMath.PntPolar(SymBlk.Position, Deg, 2)
                          Dim CruZsf As Double = TorneTix.Surfaces.ElevAtPoint(CruPnt, SurNam)
                          CruPnt = New Point3d(CruPnt.X, CruPnt.Y, CruZsf)

                          Dim CruGrd As Double = SupExtMath.GradePerc(SymBlk.Position, CruPnt)

                          If CruGrd < MinGrd Then
                              ZsfPnt = CruPnt
                              MinGrd = CruGrd
                          End If

                      Next

                      ' The new rotation is the math angle from the lowest sample back to the
                      ' insertion point.
                      BrgDeg = SupExtMath.AngleMath(ZsfPnt, SymBlk.Position)

                      ' The label shows the minimum grade to one decimal; for example, -4.26 gives
                      ' "-4.3%".
                      AtrCol("LABEL") = Format(MinGrd, "0.0") & "%"

                  Else

                      ' Without a surface value, the Z is removed by going through 2D and back,
                      ' the rotation is zeroed, and the label becomes "????".
                      SymBlk.Position = SupExtPoint2d.To3D(SupExtPoint3d.To2D(SymBlk.Position))
                      SymBlk.Rotation = 0

                      AtrCol("LABEL") = "????"

                  End If

                  ' The block is turned by the difference between the target and its current
                  ' rotation; in the else branch BrgDeg still holds the rotation read at the
                  ' start, so the block is turned back by that amount after being zeroed.
                  Dim AngDif As Double = BrgDeg - SymBlk.Rotation
                  SymBlk.TransformBy(Matrix3d.Rotation(AngDif, New Vector3d(0, 0, 1), SymBlk.Position))
                  SupExtBlockRef.SetAttributes(SymBlk, AtrCol)

                  If MapDefault.LblTxtOri = True Then
                      SupExtBlockRef.AttrOrient(SymBlk)
                  End If

              ' Spot elevation block: sets Z from the surface named in "SURNAM", writes the value
              ' to "ZVALUE", and picks color and visibility state by its sign.
              Case "SE1"

#If nanoCAD Then
                  Dim BlkRef As BlockReference = Obj
#Else
                  Dim BlkRef As BlockReference = Obj
#End If

                  Dim AttDic As Dictionary(Of String, String) = SupExtBlockRef.GetAttributes(BlkRef)
                  Dim XprDic As Dictionary(Of String, String) = SupExtEntity.GetExtended(BlkRef)
                  Dim SurNam As String = XprDic("SURNAM")
                  ' "COLOPT" holds three comma-separated color indices for negative, zero and
                  ' positive values; for example, "1,7,3" colors -0.4 with 1, 0 with 7 and 2.1
                  ' with 3.
                  Dim SubCol As String = XprDic("COLOPT")
                  Dim ZsfVal As Double = TorneTix.Surfaces.ElevAtPoint(BlkRef.Position, SurNam)

                  If ZsfVal > -32767 Then
                      BlkRef.Position = New Point3d(BlkRef.Position.X, BlkRef.Position.Y, ZsfVal)
                      AttDic("ZVALUE") = ZsfVal.ToString(MapDefault.SurSptFmt)
                      Dim SubCln() = SubCol.Split(","c)
                      If ZsfVal < 0 Then
                          BlkRef.ColorIndex = GenStrings.ToInteger(SubCln(0))
                      ElseIf ZsfVal > 0 Then
                          BlkRef.ColorIndex = GenStrings.ToInteger(SubCln(2))
                      Else
                          BlkRef.ColorIndex = GenStrings.ToInteger(SubCln(1))
                      End If
                  Else
                      AttDic("ZVALUE") = "????"
                  End If
                  SupExtBlockRef.SetAttributes(BlkRef, AttDic)

                  ' The visibility state is set even when no surface value was found; such a value
                  ' is below zero, so it gives "Negative".
                  Dim Visibil = "Zero"
                  If ZsfVal < 0 Then
                      Visibil = "Negative"
                  ElseIf ZsfVal > 0 Then
                      Visibil = "Positive"
                  End If

                  Dim ArmAct As New Dictionary(Of String, String)
                  ArmAct.Add("Visibility", Visibil)
                  SupExtBlockRef.SetProperties(BlkRef, ArmAct)

              ' Slope dimension: its text is rebuilt from its two extension line points through
              ' the slope template.
              Case "SL1"

                  Dim SlpDim As AlignedDimension = Obj
                  Dim SlpFirPnt As Point3d = SlpDim.XLine1Point
                  Dim SlpLstPnt As Point3d = SlpDim.XLine2Point

                  SlpDim.DimensionText = MapCommon.SlpTplEval(SlpFirPnt, SlpLstPnt, MapDefault.LblSlpTpl)

              ' Station/offset label: the alignment id comes from xdata element 2, and the anchor
              ' is a block's insertion point or the first vertex of an MLeader.
              Case "SO1"

                  Dim AliStr = XInfoArr(2).Value
                  Dim AliOid As ObjectId = SupExtObjectId.ObjMix2Oid(AliStr)

                  Dim AncPnt As Point3d = Point3d.Origin
                  ' Object types other than a block or an MLeader keep the origin as anchor.
                  If TypeOf (Obj) Is BlockReference Then
                      AncPnt = CType(Obj, BlockReference).Position
                  ElseIf TypeOf (Obj) Is MLeader Then
                      AncPnt = CType(Obj, MLeader).GetVertex(0, 0)
                  End If

                  Dim CurSta As Double, CurOff As Double
                  ' Like in the point table, the anchor's Y and X are passed as northing and
                  ' easting; if StationOffset returns False, the label is left unchanged.
                  If Alignments.StationOffset(AliOid, AncPnt.Y, AncPnt.X, CurSta, CurOff) = True Then

                      Dim CurStr = CurSta.ToString(MapDefault.AliStaFmt)
                      Dim OffStr As String = CurOff.ToString(GenFormat.FormatStr(SupExtDatabase.ActDbs.Luprec))

                      If TypeOf (Obj) Is BlockReference Then

                          Dim AnoBlk As BlockReference = Obj

                          Dim AttCol As Dictionary(Of String, String) = SupExtBlockRef.GetAttributes(AnoBlk)

                          AttCol("STATION") = CurStr
                          AttCol("OFFSET") = OffStr

                          SupExtBlockRef.SetAttributes(AnoBlk, AttCol)

                      ElseIf TypeOf (Obj) Is MLeader Then

                          Dim AnoLea As MLeader = Obj

                          Dim LeaTxt = MapDefault.AliLeaFmt
                          For I = 0 To 8
                              ' [ST,n] uses the custom format "0+00" plus n decimals, so 1234.5
                              ' with n = 2 becomes "12+34.50"; [OF,n] is the offset with n
                              ' decimals.
                              LeaTxt = LeaTxt.Replace("[ST," & I.ToString & "]", CurSta.ToString("0+00." & StrDup(I, "0")))
                              LeaTxt = LeaTxt.Replace("[OF," & I.ToString & "]", CurOff.ToString("0." & StrDup(I, "0")))
                          Next
                          Dim AnoTxt As MText = AnoLea.MText
                          AnoTxt.Contents = LeaTxt
                          ' The edited MText is assigned back to AnoLea.MText so that the new
                          ' contents are stored on the leader.
                          AnoLea.MText = AnoTxt

                      End If

                  End If

              ' Symbol table: counts block inserts in model space and/or point symbols by name and
              ' lists them with a sample, the count and the block description.
              Case "ST1"

                  If TypeOf (Obj) Is Table Then

                      Dim SymTab As Table = CType(Obj, Table)

                      Dim UseBlk As String = XInfoArr(2).Value
                      Dim UseSym As String = XInfoArr(3).Value
                      Dim SymSiz As Double = 0.0
                      ' The symbol size is optional and read only when a fifth element exists;
                      ' otherwise 0.0 is passed to SetBlock.
                      If XInfoArr.Length > 4 Then
                          SymSiz = XInfoArr(4).Value
                      End If

                      Dim blkDic As Dictionary(Of String, String) = SupExtDatabase.BlockCommentDict(SupExtDatabase.ActDbs)

                      Dim mSpaceRec As BlockTableRecord = SupExtDatabase.ModelSpace(SupExtDatabase.ActDbs, OpenMode.ForWrite)

                      Dim CntDic As New SortedDictionary(Of String, Integer)

                      ' Counts from both sources are merged by name and summed; for example, 3
                      ' inserts and 2 point symbols of one name give 5.
                      If UseBlk = "Y" Then
                          Dim blkCnt As Dictionary(Of String, Integer) = SupExtBlockRec.InsertCounts(mSpaceRec)
                          For Each kvp As KeyValuePair(Of String, Integer) In blkCnt
                              If CntDic.ContainsKey(kvp.Key) = False Then
                                  CntDic.Add(kvp.Key, kvp.Value)
                              Else
                                  CntDic(kvp.Key) += kvp.Value
                              End If
                          Next
                      End If

                      If UseSym = "Y" Then
                          Dim symCnt As Dictionary(Of String, Integer) = TorneTix.Points.GetSymbols
                          For Each kvp As KeyValuePair(Of String, Integer) In symCnt
                              If CntDic.ContainsKey(kvp.Key) = False Then
                                  CntDic.Add(kvp.Key, kvp.Value)
                              Else
                                  CntDic(kvp.Key) += kvp.Value
                              End If
                          Next
                      End If

                      SupExtTable.SetDataRowCount(SymTab, CntDic.Count)
                      Dim ItmRow As Integer = SupExtTable.FirstRow(SymTab)

                      For Each kvp As KeyValuePair(Of String, Integer) In CntDic
                          For ItmCol = 0 To SymTab.Columns.Count - 1
                              Select Case SymTab.Columns(ItmCol).Name
                                  Case "Symbol"
                                      SupExtTable.SetBlock(SymTab, ItmRow, ItmCol, kvp.Key, SymSiz)
                                  Case "Name"
                                      SymTab.Cells(ItmRow, ItmCol).Value = kvp.Key
                                  Case "Count"
                                      SymTab.Cells(ItmRow, ItmCol).Value = kvp.Value
                                  Case "Description"
                                      ' Names with no block description leave the Description cell
                                      ' unwritten.
                                      If blkDic.ContainsKey(kvp.Key) = True Then
                                          SymTab.Cells(ItmRow, ItmCol).Value = blkDic(kvp.Key)
                                      End If
                              End Select
                          Next
                          ItmRow += 1
                      Next

                  End If

              ' The block definition is regenerated with text laid along the curve found under the
              ' block; if no single curve is found, a plain MText of the string is used instead.
              Case "TAO" '...Text along offset.

                  Dim NewTxt As Boolean = False

                  Dim TxtBlk As BlockReference = Obj

                  Dim TxtPrm As New DrwTxtAlong.TextParameters()
                  ' Xdata elements 2 to 8 supply, in order: the string, line position, spacing
                  ' factor, text height, text style, reverse flag and vertical offset.
                  TxtPrm.DrwStr = CType(XInfoArr(2).Value, String)
                  TxtPrm.LinPos = CType(XInfoArr(3).Value, Short)
                  TxtPrm.SpcFac = CType(XInfoArr(4).Value, Single)
                  TxtPrm.TxtHgt = CType(XInfoArr(5).Value, Single)
                  TxtPrm.TxtSty = SupExtObjectId.ObjMix2Oid(XInfoArr(6).Value.ToString)
                  TxtPrm.TxtRev = CType(XInfoArr(7).Value, Short)
                  TxtPrm.VerOfs = CType(XInfoArr(8).Value, Single)

                  Dim objBlkRec As BlockTableRecord =
                      TxtBlk.BlockTableRecord.GetObject(OpenMode.ForWrite)

                  ' The curve is found by snapping to the nearest point from the insertion point
                  ' and then selecting curves crossing a 0.2 by 0.2 square around that point.
                  Dim RefPnt = SupExtEditor.GetOsnap(SupExtEditor.ActEdt, TxtBlk.Position, "_nea", True)
                  Dim ptl As New Point3d(RefPnt.X - 0.1, RefPnt.Y - 0.1, RefPnt.Z)
                  Dim pth As New Point3d(RefPnt.X + 0.1, RefPnt.Y + 0.1, RefPnt.Z)
                  Dim exn As New Extents3d(ptl, pth)
                  Dim filList As New List(Of TypedValue)
                  filList.Add(New TypedValue(DxfCode.Start, SupExtCurve.CurveSelect))
                  Dim selFilter As New IntelliCAD.EditorInput.SelectionFilter(filList.ToArray)
                  Dim psRes As IntelliCAD.EditorInput.PromptSelectionResult =
                      SupExtEditor.ActEdt.SelectCrossingWindow(exn.MinPoint, exn.MaxPoint, selFilter)
                  ' A text along the curve is made only when exactly one curve is hit; no
                  ' selection or several curves both lead to the MText fallback below.
                  If psRes.Value IsNot Nothing Then
                      If psRes.Value.GetObjectIds.Length = 1 Then
                          SupExtBlockRec.EmptyContents(objBlkRec)
                          Dim TxtOid = psRes.Value.GetObjectIds(0)
                          Dim TxtArr = DrwTxtAlong.Text(TxtOid.GetObject(OpenMode.ForRead), RefPnt, TxtPrm)
                          ' The texts are created at drawing positions, so each is moved by the
                          ' vector from the insertion point to the origin to place it relative to
                          ' the definition's base point.
                          Dim RefVec As Vector3d = TxtBlk.Position.GetVectorTo(Point3d.Origin)
                          For Each TxtEnt As DBText In TxtArr
#If nanoCAD Then
                              TxtEnt.TransformBy(Matrix3d.Displacement(RefVec))
#Else
                              TxtEnt.TransformBy(Matrix3d.Displacement(RefVec))
#End If
                              objBlkRec.AppendEntity(TxtEnt)
                              objTrn.AddNewlyCreatedDBObject(TxtEnt, True)
                          Next
                          SupExtEntity.Update(TxtBlk)
                          NewTxt = True
                      End If
                  End If

                  ' The fallback empties the definition and puts one top-left MText of the string
                  ' at the origin, with the stored height and style.
                  If Not NewTxt Then
                      SupExtBlockRec.EmptyContents(objBlkRec)
                      Dim TxtOid As ObjectId = SupExtBlockRec.AddMtext(objBlkRec, Point3d.Origin, 0, AttachmentPoint.TopLeft, TxtPrm.DrwStr)
                      Dim MtxEnt As MText = TxtOid.GetObject(OpenMode.ForWrite)
                      MtxEnt.TextHeight = TxtPrm.TxtHgt
                      MtxEnt.TextStyleId = TxtPrm.TxtSty
                      SupExtEntity.Update(TxtBlk)
                  End If

          End Select

          ' Reached after every branch, including early exits, because Exit Select only leaves the
          ' Select Case.
          Obj.Dispose()

      End If

  End Sub

End Class
