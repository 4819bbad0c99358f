' Builds drafting geometry in the active drawing's model space from selected objects and survey
' points. It draws a least-squares line through entity points, a merged buffer outline around
' them, two-way extended-data links between arcs or lines and survey points, a polyline midway
' between two polylines, and Thiessen polygons inside a boundary. Each command takes its input
' from active-editor prompts and does its database work inside transactions on the active
' database. Several prompts read their default from a registry value under "MapWorks" and write
' the choice back, so the last option is offered next time. The linking step also holds
' AppSupport.AppUpdAct True while it writes extended data.
Imports System.Windows.Forms
Imports DotNetSupp
Imports IntelliCAD.EditorInput
Imports Teigha.DatabaseServices
Imports Teigha.Geometry

#Region " DrwCmdUtils Class "
Module DrwCmdUtils

#Region " Public Methods "

   ''' <summary>
   ''' Fits a straight line through the vertex points of the selected entities and draws it as a
   ''' two-vertex polyline. Exactly two points are joined directly. More points go through an
   ''' ordinary least-squares fit y = m·x + b in a rotated frame, and the fitted ends are rotated
   ''' back. With fewer than two points both ends keep Point3d's default, the origin, so the check
   ''' before drawing skips creation.
   ''' </summary>
   Public Sub BestFitLine()

      Call SupExtEditor.SetCommandHelp(SupExtEditor.ActEdt, "")

      SupExtEditor.ActEdt.WriteMessage(vbLf + "DS> Select Objects ...")

      Dim selResult As PromptSelectionResult
      selResult = SupExtEditor.ActEdt.GetSelection

      ' Any status other than OK, such as a cancelled selection, ends the command with nothing
      ' drawn.
      If selResult.Status = PromptStatus.OK Then

         Dim LPnts As New List(Of Point3d)

         Using Trans As Transaction = SupExtDatabase.ActDbs.TransactionManager.StartTransaction()

            ' Model space is opened for write up front because the fitted polyline, if any, is
            ' appended to it within this same transaction.
            Dim BlkRec As BlockTableRecord = SupExtDatabase.ModelSpace(SupExtDatabase.ActDbs, OpenMode.ForWrite)

            For Each LObjId As ObjectId In selResult.Value.GetObjectIds

               Dim Lobj As Entity = Trans.GetObject(LObjId, OpenMode.ForRead)

               ' Points from all entities go into one pool in selection order. SupExtEntity.Points
               ' decides which points an entity contributes, and AddRange keeps repeats, so a
               ' vertex shared by two entities counts twice in the fit.
               LPnts.AddRange(SupExtEntity.Points(Lobj, 0.0))

            Next

            Dim ptPnt1 As Point3d
            Dim ptPnt2 As Point3d

            ' Two points define the line exactly and are used as its ends without fitting.
            If LPnts.Count = 2 Then

               ptPnt1 = LPnts(0)
               ptPnt2 = LPnts(1)

            ElseIf LPnts.Count > 2 Then

               Dim RAngle As Double = 0.0

               ' After sorting, item 0 and the last item are the ends of the run. Their azimuth
               ' sets the rotation, and item 0 is the pivot for both the forward and the backward
               ' rotation, so the two calls to Rotated must use the same pivot.
               SupExtPoint3d.SortOrdered(LPnts)

               With LPnts

                  Dim Azim As Double = SupExtMath.Azimuth(.Item(0), .Item(.Count - 1))

                  ' RAngle comes from the chord's azimuth in degrees. Select Case takes the first
                  ' matching range, so a shared bound such as 90 falls into the earlier case.
                  ' Worked values: 30 gives 60, 90 gives 0, 120 gives −30, 200 gives −110, 300
                  ' gives 150. In every case Azim + RAngle is 90 modulo 360, so the chord is
                  ' turned to one fixed orientation. An azimuth outside 0 to 360 matches no case
                  ' and leaves RAngle at 0.
                  Select Case Azim
                     Case 0.0 To 90.0 : RAngle = 90.0 - Azim
                     Case 90.0 To 180.0 : RAngle = -(Azim - 90.0)
                     Case 180.0 To 270.0 : RAngle = -(90.0 + (Azim - 180.0))
                     Case 270.0 To 360.0 : RAngle = 360.0 - Azim + 90.0
                  End Select

               End With

               ' The regression runs on this rotated copy. A y-on-x fit degrades as points
               ' approach a constant X, because n·ΣX² − (ΣX)² tends to zero. The fixed chord
               ' orientation makes the conditioning independent of the original direction.
               Dim RPnts As List(Of Point3d) = SupExtPoint3d.Rotated(LPnts, LPnts.Item(0), RAngle)

               Dim MinPnt As Point3d
               Dim MaxPnt As Point3d

               ' MinPnt and MaxPnt bound the rotated points. Only their X values are used, so the
               ' fitted segment spans exactly the data's X range in the rotated frame.
               SupExtMath.PntExtents(RPnts, MinPnt, MaxPnt)

               Dim SumX As Double = 0.0
               Dim SumY As Double = 0.0
               Dim SumXY As Double = 0.0
               Dim SumXX As Double = 0.0

               ' Running sums for the normal equations of the least-squares line; Z plays no part.
               For Each RPnt As Point3d In RPnts

                  SumX = SumX + RPnt.X
                  SumY = SumY + RPnt.Y
                  SumXY = SumXY + (RPnt.X * RPnt.Y)
                  SumXX = SumXX + (RPnt.X * RPnt.X)

               Next

               ' Slope m = (n·ΣXY − ΣX·ΣY) / (n·ΣX² − (ΣX)²). Worked example: points (0,0), (1,1),
               ' (2,2) give n = 3, ΣX = 3, ΣY = 3, ΣXY = 5, ΣX² = 5, so m = (15 − 9) / (15 − 9) =
               ' 1.
               Dim m As Double = ((GenInteger.ToDouble(RPnts.Count) * SumXY) - (SumX * SumY)) / ((RPnts.Count * SumXX) - (SumX * SumX))
               ' Intercept b = (ΣY − m·ΣX) / n; for the example above b = (3 − 1·3) / 3 = 0.
               Dim b As Double = (SumY - (m * SumX)) / RPnts.Count

               ' The line is evaluated at the smallest and largest rotated X to give the two
               ' fitted ends, built with Z 0.
               Dim Y1 As Double = (m * MinPnt.X) + b
               Dim Y2 As Double = (m * MaxPnt.X) + b

               Dim TransPnts As List(Of Point3d)

               ' Rotating by −RAngle about the same pivot LPnts(0) undoes the earlier rotation,
               ' returning the fitted ends to drawing coordinates.
               TransPnts = SupExtPoint3d.Rotated(New List(Of Point3d) From {New Point3d(MinPnt.X, Y1, 0), New Point3d(MaxPnt.X, Y2, 0)}, LPnts.Item(0), -RAngle)

               ptPnt1 = TransPnts(0)
               ptPnt2 = TransPnts(TransPnts.Count - 1)

            End If

            ' Both ends must differ from the origin. This detects the fewer-than-two-points case,
            ' and it also means a fitted end lying exactly on the origin suppresses the line.
            If ptPnt1.Equals(Point3d.Origin) = False AndAlso
               ptPnt2.Equals(Point3d.Origin) = False Then

               Dim Plin As Polyline = New Polyline(2)

               Plin.SetDatabaseDefaults()

               ' Only X and Y of each end are kept; the polyline's elevation comes from its
               ' database defaults.
               Plin.AddVertexAt(0, SupExtPoint3d.To2D(ptPnt1), 0, 0, 0)
               Plin.AddVertexAt(1, SupExtPoint3d.To2D(ptPnt2), 0, 0, 0)

               BlkRec.AppendEntity(Plin)

               Trans.AddNewlyCreatedDBObject(Plin, True)

            End If

            ' The transaction is committed whether or not a polyline was added.
            Trans.Commit()

         End Using

      End If

   End Sub

   ''' <summary>
   ''' Builds a buffer outline of a chosen distance around the vertex points of each selected
   ''' entity. It draws a circle around every point and a rectangle of the same half-width along
   ''' each step between consecutive points of one entity. These temporary closed curves become
   ''' regions, are united into one, and the union's boundary is turned back into polylines. The
   ''' temporaries and the region are erased, so only the outline polylines remain.
   ''' </summary>
   Public Sub BufferZone()

      Call SupExtEditor.SetCommandHelp(SupExtEditor.ActEdt, "")

      SupExtEditor.ActEdt.WriteMessage(vbLf + "DS> Select Objects ...")

      Dim selResult As PromptSelectionResult
      selResult = SupExtEditor.ActEdt.GetSelection

      If selResult.Status = PromptStatus.OK Then

         Dim KeyOpt As PromptDistanceOptions
         Dim KeyRes As PromptDoubleResult

         KeyOpt = New PromptDistanceOptions(vbCrLf + "DS> Offset Distance:")
         ' The current TEXTSIZE system variable is offered as the default distance.
         KeyOpt.DefaultValue = IntelliCAD.ApplicationServices.Core.Application.GetSystemVariable("TEXTSIZE")

         KeyRes = SupExtEditor.ActEdt.GetDistance(KeyOpt)

         If KeyRes.Status = PromptStatus.OK Then

            ' Ids of every temporary circle and rectangle, kept so they can be gathered into one
            ' curve set for region creation and erased together afterwards.
            Dim LObjIdLst As New List(Of ObjectId)

            Using Trans As Transaction = SupExtDatabase.ActDbs.TransactionManager.StartTransaction

               Dim BlkRec As BlockTableRecord = SupExtDatabase.ModelSpace(SupExtDatabase.ActDbs, OpenMode.ForWrite)

               For Each LObjId As ObjectId In selResult.Value.GetObjectIds

                  Dim Lobj As Entity = Trans.GetObject(LObjId, OpenMode.ForRead)

                  Dim LPntsLst As List(Of Point3d) = SupExtEntity.Points(Lobj, 0.0)

                  ' Reset for each entity so no rectangle bridges the last point of one entity and
                  ' the first of the next. The origin means "no previous point", so a point lying
                  ' exactly at the origin never starts a rectangle.
                  Dim LPrvPnt As Point3d = Point3d.Origin

                  For Each LPnt As Point3d In LPntsLst

                     ' Two vertices at X − d and X + d, each with bulge 1 (a half circle), closed,
                     ' make a full circle of radius d centred on the point. For example, d = 2.5
                     ' at (10,5) gives vertices (7.5,5) and (12.5,5).
                     Dim PLin As Polyline = New Polyline(2)

                     PLin.SetDatabaseDefaults()

                     PLin.AddVertexAt(0, New Point2d(LPnt.X - KeyRes.Value, LPnt.Y), 1, 0, 0)
                     PLin.AddVertexAt(1, New Point2d(LPnt.X + KeyRes.Value, LPnt.Y), 1, 0, 0)
                     PLin.Closed = True

                     BlkRec.AppendEntity(PLin)

                     Trans.AddNewlyCreatedDBObject(PLin, True)

                     ' The id is read after appending, once the polyline has a database id.
                     LObjIdLst.Add(PLin.ObjectId)

                     If LPrvPnt.Equals(Point3d.Origin) = False Then

                        Dim PPlin As Polyline = New Polyline(4)

                        PPlin.SetDatabaseDefaults()

                        ' The step's azimuth sets the sideways directions. Points at Azim + 270
                        ' and Azim + 90, distance d from each end, form a rectangle of width 2d
                        ' parallel to the step. The vertex order runs along one side and back
                        ' along the other so the outline does not cross itself.
                        Dim Azim As Double = SupExtMath.Azimuth(LPrvPnt, LPnt)

                        PPlin.AddVertexAt(0, SupExtPoint3d.To2D(SupExtMath.PntPolar(LPrvPnt, Azim + 270.0, KeyRes.Value, Double.MinValue)), 0, 0, 0)
                        PPlin.AddVertexAt(1, SupExtPoint3d.To2D(SupExtMath.PntPolar(LPnt, Azim + 270.0, KeyRes.Value, Double.MinValue)), 0, 0, 0)
                        PPlin.AddVertexAt(2, SupExtPoint3d.To2D(SupExtMath.PntPolar(LPnt, Azim + 90.0, KeyRes.Value, Double.MinValue)), 0, 0, 0)
                        PPlin.AddVertexAt(3, SupExtPoint3d.To2D(SupExtMath.PntPolar(LPrvPnt, Azim + 90.0, KeyRes.Value, Double.MinValue)), 0, 0, 0)
                        PPlin.Closed = True

                        BlkRec.AppendEntity(PPlin)

                        Trans.AddNewlyCreatedDBObject(PPlin, True)

                        LObjIdLst.Add(PPlin.ObjectId)

                     End If

                     LPrvPnt = LPnt

                  Next

               Next

               ' Region.CreateFromCurves takes a collection of curve objects, so each temporary is
               ' opened again by id and added.
               Dim ObjCol As New DBObjectCollection

               For Each RObjId As ObjectId In LObjIdLst

                  Dim Lobj As Entity = Trans.GetObject(RObjId, OpenMode.ForRead)

                  ObjCol.Add(Lobj)

               Next

               ' Regions(0) assumes at least one region was created from the collected curves.
               Dim Regions As DBObjectCollection = Teigha.DatabaseServices.Region.CreateFromCurves(ObjCol)
               Dim Region As Teigha.DatabaseServices.Region = Regions(0)

               Region.SetDatabaseDefaults()

               ' Every other region is united into the first. Each one merged in is then disposed,
               ' since it came from CreateFromCurves and was never appended to the database.
               For i As Integer = 1 To Regions.Count - 1

                  Region.BooleanOperation(BooleanOperationType.BoolUnite, Regions(i))

                  Regions(i).Dispose()

               Next

               BlkRec.AppendEntity(Region)

               Trans.AddNewlyCreatedDBObject(Region, True)

               ' The temporary curves are erased once the united region holds the combined shape.
               SupExtDatabase.ObjectErase(SupExtDatabase.ActDbs, LObjIdLst)

               '*** Find Boundary Of Region

               Dim RCol As DBObjectCollection = SupExtRegion.ToPolylines(Region)

               ' Each boundary loop of the united region becomes a polyline appended to model
               ' space; these are the command's result.
               For Each Plin As Entity In RCol
                  BlkRec.AppendEntity(Plin)
                  Trans.AddNewlyCreatedDBObject(Plin, True)
               Next

               ' The region itself is erased after its outline has been extracted.
               Region.Erase()

               '*** Commit The Transaction

               Trans.Commit()

            End Using

         End If

      End If

   End Sub

   ''' <summary>
   ''' Manages two-way links, stored as extended data, between arcs or lines and survey points.
   ''' Create/Existing writes on each selected curve the handles of the survey points at its start,
   ''' end and, for arcs, along its body. It also adds the curve's handle to each of those points'
   ''' link lists. Edit/Remove strips link data from selected objects, and Update passes linked arcs
   ''' and lines to AppCommand.ObjectUpdate.
   ''' </summary>
   Public Sub LinkedGeom()

      Call SupExtEditor.SetCommandHelp(SupExtEditor.ActEdt, "")

      ' Registry subkey under which this command's last chosen options are kept.
      Dim sMod As String = "DrwLnkGeo"

      Dim KeyOpt As New PromptKeywordOptions(vbCrLf + "DS> Option: ")

      KeyOpt.Keywords.Add("Create")
      KeyOpt.Keywords.Add("Edit")
      KeyOpt.Keywords.Add("Update")

      ' The option stored as PriOpt is the default, and the choice made is written back straight
      ' after the prompt.
      KeyOpt.Keywords.Default = RegGetValue("MapWorks", sMod, "PriOpt", "Create")

      Dim KeyRes As PromptResult = SupExtEditor.ActEdt.GetKeywords(KeyOpt)
      ' Both OK and Keyword statuses count as a choice; any other status ends the command.
      If KeyRes.Status = PromptStatus.OK Or KeyRes.Status = PromptStatus.Keyword Then
         RegPutValue("MapWorks", sMod, "PriOpt", KeyRes.StringResult)
         Select Case KeyRes.StringResult
            Case "Create"

               Dim KeyOpt1 As PromptKeywordOptions = New PromptKeywordOptions(vbCrLf + "DS> Create: ")

               KeyOpt1.Keywords.Add("Arc")
               KeyOpt1.Keywords.Add("Line")
               KeyOpt1.Keywords.Add("Existing")

               KeyOpt1.Keywords.Default = RegGetValue("MapWorks", sMod, "MakOpt", "Existing")

               Dim KeyRes1 As PromptResult = SupExtEditor.ActEdt.GetKeywords(KeyOpt1)

               If KeyRes1.Status = PromptStatus.OK Or KeyRes1.Status = PromptStatus.Keyword Then

                  RegPutValue("MapWorks", sMod, "MakOpt", KeyRes1.StringResult)

                  Select Case KeyRes1.StringResult
                     ' Arc and Line are offered and remembered but lead to no further action.
                     Case "Arc", "Line"
                     Case "Existing"

                        Dim TypValCol As New List(Of TypedValue)

                        ' DXF group 0 restricts the selection by entity type, here to arcs and
                        ' lines.
                        TypValCol.Add(New TypedValue(0, "ARC,LINE"))

                        Dim SelFilter As SelectionFilter = New SelectionFilter(TypValCol.ToArray)

                        Dim PmtSelRes As PromptSelectionResult = SupExtEditor.ActEdt.GetSelection(SelFilter)

                        If PmtSelRes.Status = PromptStatus.OK Then

                           '*** Adjust The Extended Data On Selected Arcs & Lines

                           AppSupport.AppUpdAct = True

                           Using Trans As Transaction = SupExtDatabase.ActDbs.TransactionManager.StartTransaction

                              ' All survey points are fetched once and then scanned again for each
                              ' selected curve.
                              Dim SrvPnts As List(Of SurveyPoint) = Points.GetAll

                              For Each ObjId As ObjectId In PmtSelRes.Value.GetObjectIds

                                 ' Reset for each curve. An end with no matching point keeps
                                 ' ObjectId.Null, whose handle is still written into the extended
                                 ' data.
                                 Dim StrPntOid As ObjectId = ObjectId.Null
                                 Dim MidPntOid As ObjectId = ObjectId.Null
                                 Dim EndPntOid As ObjectId = ObjectId.Null

                                 ' ObjectClass.Name tells arcs from lines before the object is
                                 ' opened.
                                 If ObjId.ObjectClass.Name = "AcDbArc" Then

                                    Using Arc As Arc = DirectCast(ObjId.GetObject(OpenMode.ForWrite), Arc)

                                       Dim StrPnt As Point3d = Arc.StartPoint
                                       Dim EndPnt As Point3d = Arc.EndPoint

                                       For Each Pnt As SurveyPoint In SrvPnts

                                          ' Point and curve end are compared in plan only, each
                                          ' rounded to 4 decimals before Z is dropped. For
                                          ' example, 100.00004 and 100.00001 both round to
                                          ' 100.0000 and match. Under the ElseIf chain a start
                                          ' match is never also tested against the end, and if
                                          ' several points match one end, the last one scanned
                                          ' wins.
                                          If SupExtPoint3d.To2D(SupExtPoint3d.Rounded(Pnt.Location, 4)).Equals(SupExtPoint3d.To2D(SupExtPoint3d.Rounded(StrPnt, 4))) Then

                                             StrPntOid = Pnt.ObjectId

                                          ElseIf SupExtPoint3d.To2D(SupExtPoint3d.Rounded(Pnt.Location, 4)).Equals(SupExtPoint3d.To2D(SupExtPoint3d.Rounded(EndPnt, 4))) Then

                                             EndPntOid = Pnt.ObjectId

                                          ElseIf MidPntOid.IsNull AndAlso (SupExtMath.Distance(Arc.GetClosestPointTo(Pnt.Location, False), Pnt.Location, False) < 0.0001) Then

                                             ' The mid point is the first remaining point within
                                             ' 0.0001 of its closest point on the arc.
                                             ' MidPntOid.IsNull keeps later points from replacing
                                             ' it, and points matching either end are taken by the
                                             ' earlier branches.
                                             MidPntOid = Pnt.ObjectId

                                          End If

                                       Next

                                       '*** Attach Extended Data

                                       SupExtDatabase.RegAppAdd(SupExtDatabase.ActDbs, "DSMW_UPDATE")

                                       Using ResBuf As New ResultBuffer

                                          ' Arc layout for DSMW_UPDATE: 1001 app name, 1000 "PLG",
                                          ' 1000 "SAC", then three 1005 handles in start, mid, end
                                          ' order.
                                          ResBuf.Add(New TypedValue(1001, "DSMW_UPDATE"))

                                          ResBuf.Add(New TypedValue(1000, "PLG"))
                                          ResBuf.Add(New TypedValue(1000, "SAC"))

                                          ResBuf.Add(New TypedValue(1005, StrPntOid.Handle))
                                          ResBuf.Add(New TypedValue(1005, MidPntOid.Handle))
                                          ResBuf.Add(New TypedValue(1005, EndPntOid.Handle))

                                          ' Assigning XData replaces this application's data on
                                          ' the arc, so running Create again overwrites earlier
                                          ' links rather than adding to them.
                                          Arc.XData = ResBuf

                                       End Using

                                    End Using

                                 ElseIf ObjId.ObjectClass.Name = "AcDbLine" Then

                                    Using Line As Line = DirectCast(ObjId.GetObject(OpenMode.ForWrite), Line)

                                       Dim StrPnt As Point3d = Line.StartPoint
                                       Dim EndPnt As Point3d = Line.EndPoint

                                       For Each Pnt As SurveyPoint In SrvPnts

                                          ' Same plan-only, 4-decimal matching as for arcs. Lines
                                          ' have no mid point, so MidPntOid stays Null.
                                          If SupExtPoint3d.To2D(SupExtPoint3d.Rounded(Pnt.Location, 4)).Equals(SupExtPoint3d.To2D(SupExtPoint3d.Rounded(StrPnt, 4))) Then

                                             StrPntOid = Pnt.ObjectId

                                          ElseIf SupExtPoint3d.To2D(SupExtPoint3d.Rounded(Pnt.Location, 4)).Equals(SupExtPoint3d.To2D(SupExtPoint3d.Rounded(EndPnt, 4))) Then

                                             EndPntOid = Pnt.ObjectId

                                          End If

                                       Next

                                       '*** Attach Extended Data

                                       SupExtDatabase.RegAppAdd(SupExtDatabase.ActDbs, "DSMW_UPDATE")

                                       Using ResBuf As New ResultBuffer

                                          ResBuf.Add(New TypedValue(1001, "DSMW_UPDATE"))

                                          ' Line layout differs from the arc one: only "PLG" and
                                          ' then two 1005 handles, start then end.
                                          ResBuf.Add(New TypedValue(1000, "PLG"))

                                          ResBuf.Add(New TypedValue(1005, StrPntOid.Handle))
                                          ResBuf.Add(New TypedValue(1005, EndPntOid.Handle))

                                          Line.XData = ResBuf

                                       End Using

                                    End Using

                                 End If

                                 ' Back-links: each matched point gets this curve added to its
                                 ' DSCS_LNKGEOUPD list. A line's null MidPntOid and any unmatched
                                 ' end fail IsValid and are skipped.
                                 Dim checkOids As New List(Of ObjectId)(New ObjectId() {StrPntOid, MidPntOid, EndPntOid})

                                 For Each oId As ObjectId In checkOids

                                    If oId.IsValid Then

                                       Dim oData As New List(Of ObjectId)

                                       Dim myEnt As Entity = oId.GetObject(OpenMode.ForWrite)

                                       ' Handles already stored on the point are read first, so
                                       ' links to other curves survive the rewrite below.
                                       If myEnt.GetXDataForApplication("DSCS_LNKGEOUPD") IsNot Nothing Then

                                          Using myXData As ResultBuffer = myEnt.GetXDataForApplication("DSCS_LNKGEOUPD")

                                             For Each tVal As TypedValue In myXData

                                                If tVal.TypeCode = 1005 Then

                                                   ' Each stored 1005 handle is turned back into an
                                                   ' ObjectId and collected through CheckAdd.
                                                   SupExtObjectId.CheckAdd(oData, SupExtObjectId.ObjMix2Oid(tVal.Value))

                                                End If

                                             Next

                                          End Using

                                       End If

                                       ' The current curve is added to the collected list, and the
                                       ' whole list becomes the point's new DSCS_LNKGEOUPD data.
                                       SupExtObjectId.CheckAdd(oData, ObjId)

                                       '*** Attach Extended Data

                                       SupExtDatabase.RegAppAdd(SupExtDatabase.ActDbs, "DSCS_LNKGEOUPD")

                                       Using resBufSF As New ResultBuffer

                                          resBufSF.Add(New TypedValue(1001, "DSCS_LNKGEOUPD"))

                                          For Each oObjId As ObjectId In oData

                                             resBufSF.Add(New TypedValue(1005, oObjId.Handle))

                                          Next

                                          ' The rebuilt buffer holds one 1001 app name followed by
                                          ' one 1005 handle per collected curve.
                                          myEnt.XData = resBufSF

                                       End Using

                                    End If

                                 Next

                              Next

                              Trans.Commit()

                           End Using

                           ' Clears the flag that was set before the transaction, after the links
                           ' have been committed.
                           AppSupport.AppUpdAct = False

                        End If

                  End Select

               End If

            Case "Edit"

               Dim KeyOpt1 As PromptKeywordOptions = New PromptKeywordOptions(vbCrLf + "DS> Edit: ")

               KeyOpt1.Keywords.Add("Remove")

               KeyOpt1.Keywords.Default = RegGetValue("MapWorks", sMod, "EdtOpt", "Remove")

               Dim KeyRes1 As PromptResult = SupExtEditor.ActEdt.GetKeywords(KeyOpt1)

               If KeyRes1.Status = PromptStatus.OK Or KeyRes1.Status = PromptStatus.Keyword Then

                  RegPutValue("MapWorks", sMod, "EdtOpt", KeyRes1.StringResult)

                  Select Case KeyRes1.StringResult
                     Case "Remove"

                        Dim TypValCol As New List(Of TypedValue)

                        ' Selects arcs, lines and block references carrying either application's
                        ' data. The -4 "<OR" … "OR>" pair makes the two 1001 tests alternatives,
                        ' while the group 0 type test must also hold.
                        TypValCol.Add(New TypedValue(0, "ARC,LINE,INSERT"))

                        TypValCol.Add(New TypedValue(-4, "<OR"))
                        TypValCol.Add(New TypedValue(1001, "DSCS_LNKGEOUPD"))
                        TypValCol.Add(New TypedValue(1001, "DSMW_UPDATE"))
                        TypValCol.Add(New TypedValue(-4, "OR>"))

                        Dim SelFilter As SelectionFilter = New SelectionFilter(TypValCol.ToArray)

                        Dim PmtSelRes As PromptSelectionResult = SupExtEditor.ActEdt.GetSelection(SelFilter)

                        If PmtSelRes.Status = PromptStatus.OK Then

                           Using Trans As Transaction = SupExtDatabase.ActDbs.TransactionManager.StartTransaction

                              For Each ObjId As ObjectId In PmtSelRes.Value.GetObjectIds

                                 Dim Lobj As Entity = DirectCast(ObjId.GetObject(OpenMode.ForWrite), Entity)

                                 ' A buffer holding only the 1001 app name removes that
                                 ' application's extended data. Because of the ElseIf, an object
                                 ' carrying both applications loses only DSCS_LNKGEOUPD in one
                                 ' run.
                                 If Lobj.GetXDataForApplication("DSCS_LNKGEOUPD") IsNot Nothing Then

                                    Lobj.XData = New ResultBuffer(New TypedValue(1001, "DSCS_LNKGEOUPD"))

                                 ElseIf Lobj.GetXDataForApplication("DSMW_UPDATE") IsNot Nothing Then

                                    Lobj.XData = New ResultBuffer(New TypedValue(1001, "DSMW_UPDATE"))

                                 End If

                              Next

                              Trans.Commit()

                           End Using

                        End If

                  End Select

               End If

            Case "Update"

               Dim TypValCol As New List(Of TypedValue)

               ' Only arcs and lines that carry DSMW_UPDATE data are offered.
               TypValCol.Add(New TypedValue(0, "ARC,LINE"))
               TypValCol.Add(New TypedValue(1001, "DSMW_UPDATE"))

               Dim SelFilter As SelectionFilter = New SelectionFilter(TypValCol.ToArray)

               Dim PmtSelRes As PromptSelectionResult = SupExtEditor.ActEdt.GetSelection(SelFilter)

               If PmtSelRes.Status = PromptStatus.OK Then

                  Using Trans As Transaction = SupExtDatabase.ActDbs.TransactionManager.StartTransaction

                     ' The selected ids go to AppCommand.ObjectUpdate as one list, inside a
                     ' transaction committed afterwards.
                     AppCommand.ObjectUpdate(New List(Of ObjectId)(PmtSelRes.Value.GetObjectIds))

                     Trans.Commit()

                  End Using
               End If

         End Select

      End If

   End Sub

   ''' <summary>
   ''' Draws a polyline running midway between two selected lightweight polylines, by one of two
   ''' methods. Sampling pairs equally spaced points along both polylines and joins their midpoints.
   ''' Triangulation builds a surface with one polyline at elevation −1 and the other at +1, then
   ''' draws its zero contour.
   ''' </summary>
   Public Sub PolylineMidway()

      SupExtEditor.ActEdt.WriteMessage(vbLf + "DS> Select Two Polylines ...")

      Dim TypValCol As New List(Of TypedValue)

      ' Only LWPOLYLINE entities are selectable; anything but exactly two selected is reported and
      ' nothing is drawn.
      TypValCol.Add(New TypedValue(0, "LWPOLYLINE"))

      Dim SelFilter As SelectionFilter = New SelectionFilter(TypValCol.ToArray)

      Dim EntRes As PromptSelectionResult = SupExtEditor.ActEdt.GetSelection(SelFilter)

      If EntRes.Status = PromptStatus.OK Then

         Dim PlinObId As New List(Of ObjectId)(EntRes.Value.GetObjectIds)

         ' The first and second ids become polyline one and two. In Sampling, polyline one's start
         ' decides whether polyline two's samples are reversed.
         If PlinObId.Count = 2 Then

            Dim KeyOpt As PromptKeywordOptions = New PromptKeywordOptions(vbCrLf + "DS> Method ")

            KeyOpt.Keywords.Add("Sampling")
            KeyOpt.Keywords.Add("Triangulation")

            ' The method default is read from and saved to the DrwPlnMid registry key.
            KeyOpt.Keywords.Default = RegGetValue("MapWorks", "DrwPlnMid", "PriOpt", "Sampling")

            Dim KeyRes As PromptResult = SupExtEditor.ActEdt.GetKeywords(KeyOpt)

            If KeyRes.Status = PromptStatus.OK Or KeyRes.Status = PromptStatus.Keyword Then

               RegPutValue("MapWorks", "DrwPlnMid", "PriOpt", KeyRes.StringResult)

               Select Case KeyRes.StringResult

                  Case "Sampling"

                     Dim IntOpt As PromptIntegerOptions
                     Dim IntRes As PromptIntegerResult

                     IntOpt = New PromptIntegerOptions(vbCrLf + "DS> Number of Divisions:")
                     ' 100 divisions by default gives 101 sample points on each polyline.
                     IntOpt.DefaultValue = 100

                     IntRes = SupExtEditor.ActEdt.GetInteger(IntOpt)

                     If IntRes.Status = PromptStatus.OK Then

                        Dim Div As Integer = IntRes.Value

                        Using Trans As Transaction = SupExtDatabase.ActDbs.TransactionManager.StartTransaction

                           Dim BlkRec As BlockTableRecord = SupExtDatabase.ModelSpace(SupExtDatabase.ActDbs, OpenMode.ForWrite)

                           Dim PlinOne As Polyline = PlinObId(0).GetObject(OpenMode.ForRead)
                           Dim PlinTwo As Polyline = PlinObId(1).GetObject(OpenMode.ForRead)

                           Dim PlinOneLength As Double = PlinOne.Length
                           ' Each polyline gets its own step length, so the steps differ when the
                           ' lengths differ. Points are paired by index, that is by equal fraction
                           ' of length, not by nearest position.
                           Dim PlinOneDivision As Double = PlinOneLength / GenInteger.ToDouble(Div)

                           Dim PlinOneParametersList As List(Of Double) = New List(Of Double)
                           PlinOneParametersList.Add(0.0)

                           ' Distances along the curve are 0, then DivIdx·step for 1 to Div − 1,
                           ' then the exact length, added separately so the last sample is the
                           ' true end. For example, length 50 with Div 4 gives 0, 12.5, 25, 37.5,
                           ' 50. With Div 1 the loop adds nothing and only the two ends are
                           ' sampled.
                           For DivIdx As Integer = 1 To Div - 1
                              PlinOneParametersList.Add(GenInteger.ToDouble(DivIdx) * PlinOneDivision)
                           Next

                           PlinOneParametersList.Add(PlinOneLength)

                           Dim PlinOnePointsList As List(Of Point3d) = SupExtCurve.PointsAtDist(PlinOne, PlinOneParametersList)

                           Dim PlinTwoLength As Double = PlinTwo.Length
                           Dim PlinTwoDivision As Double = PlinTwoLength / GenInteger.ToDouble(Div)

                           Dim PlinTwoParametersList As List(Of Double) = New List(Of Double)
                           PlinTwoParametersList.Add(0.0)

                           For DivIdx As Integer = 1 To Div - 1
                              PlinTwoParametersList.Add(GenInteger.ToDouble(DivIdx) * PlinTwoDivision)
                           Next

                           PlinTwoParametersList.Add(PlinTwoLength)

                           Dim PlinTwoPointsList As List(Of Point3d) = SupExtCurve.PointsAtDist(PlinTwo, PlinTwoParametersList)

                           ' If polyline two's start is farther from polyline one's start than its
                           ' end is, the polylines run in opposite directions, so polyline two's
                           ' samples are reversed before pairing. For example, start-to-start 40
                           ' and start-to-end 2 triggers the reversal.
                           If SupExtMath.Distance(PlinOnePointsList(0), PlinTwoPointsList(0), False) > _
                               SupExtMath.Distance(PlinOnePointsList(0), PlinTwoPointsList(PlinTwoPointsList.Count - 1), False) Then
                              PlinTwoPointsList.Reverse()
                           End If

                           Dim MidPlinPointsList As List(Of Point3d) = New List(Of Point3d)

                           ' Each output vertex is the halfway point between the same-index
                           ' samples of the two polylines.
                           For Idx As Integer = 0 To PlinOnePointsList.Count - 1
                              MidPlinPointsList.Add(SupExtPoint3d.HalfWayTo(PlinOnePointsList(Idx), PlinTwoPointsList(Idx)))
                           Next

                           ' Sized to the number of midpoints; each vertex is appended at the
                           ' current end, and Z is dropped.
                           Dim MidPlinPoly As New Polyline(MidPlinPointsList.Count)

                           MidPlinPoly.SetDatabaseDefaults()

                           For Each MidPlinPnt As Point3d In MidPlinPointsList

                              MidPlinPoly.AddVertexAt(MidPlinPoly.NumberOfVertices, SupExtPoint3d.To2D(MidPlinPnt), 0, 0, 0)

                           Next

                           BlkRec.AppendEntity(MidPlinPoly)

                           Trans.AddNewlyCreatedDBObject(MidPlinPoly, True)

                           Trans.Commit()

                        End Using

                     End If

                  Case "Triangulation"

                     Dim PntLst As New List(Of Point3d)

                     Using Trans As Transaction = SupExtDatabase.ActDbs.TransactionManager.StartTransaction

                        Dim BlkRec As BlockTableRecord = SupExtDatabase.ModelSpace(SupExtDatabase.ActDbs, OpenMode.ForWrite)

                        Dim Lplin1 As Polyline = PlinObId.Item(0).GetObject(OpenMode.ForRead)

                        Dim Lplin2 As Polyline = PlinObId.Item(1).GetObject(OpenMode.ForRead)

                        ' Clones carry the elevations so the selected polylines are left
                        ' unchanged. The clones are disposed at the end of the Using blocks
                        ' without being added to the drawing.
                        Using Lplin1Negative As Polyline = Lplin1.Clone
                           Using Lplin2Positive As Polyline = Lplin2.Clone

                              Lplin1Negative.Elevation = -1
                              Lplin2Positive.Elevation = 1

                              ' Points from both elevated copies are pooled as the surface input.
                              PntLst.AddRange(SupExtEntity.Points(Lplin1Negative, -1).ToArray)
                              PntLst.AddRange(SupExtEntity.Points(Lplin2Positive, -1).ToArray)

                           End Using
                        End Using

                        Dim Tin As TinSurface

                        Tin = New TinSurface
                        ' The surface is triangulated from the pooled points before any contour is
                        ' taken.
                        Tin.SetPoints(PntLst)
                        Tin.Build(False)

                        ' A single contour level of 0, halfway between the elevations −1 and +1.
                        Dim Elevs As New List(Of Double)(New Double() {0})

                        ' On an edge joining a point at height −1 to one at +1, linear
                        ' interpolation reaches 0 exactly at the edge's midpoint. So the zero
                        ' contour threads the midpoints of edges that cross between the two
                        ' polylines.
                        Dim MidCnts As List(Of List(Of Point3d)) = Tin.Contours(Elevs, Nothing)

                        For Each MidCnt As List(Of Point3d) In MidCnts

                           ' Each contour the surface returns becomes its own polyline, so a
                           ' contour broken into pieces yields several polylines.
                           Dim MidPlin As New Polyline(MidCnt.Count)

                           MidPlin.SetDatabaseDefaults()

                           For Each MidPnt As Point3d In MidCnt

                              MidPlin.AddVertexAt(MidPlin.NumberOfVertices, SupExtPoint3d.To2D(MidPnt), 0, 0, 0)

                           Next

                           BlkRec.AppendEntity(MidPlin)

                           Trans.AddNewlyCreatedDBObject(MidPlin, True)

                        Next

                        Tin = Nothing

                        Trans.Commit()

                     End Using

               End Select

            End If

         Else
            ' Reached when anything but two polylines is selected.
            Call SupExtEditor.EchoString(SupExtEditor.ActEdt, "Incorrect Number Selected!", True)
         End If

      End If

   End Sub

   ''' <summary>
   ''' Builds Thiessen (Voronoi) cells for survey points within a picked boundary polyline. The
   ''' points are triangulated, the triangle edges are shown as temporary vectors, and Voronoi edges
   ''' are drawn as lines, trimmed or extended to the boundary. Optionally, closed polygons are
   ''' traced from those lines, each is tagged with its survey point, and an area report is shown.
   ''' The toggles Extend, Polygons, Report and Trim come from the registry.
   ''' </summary>
   Public Sub ThiessenPolygons()

      ' Clears temporary vectors left on screen before new triangle edges are drawn.
      Call SupExtEditor.DrawClear(SupExtEditor.ActEdt)

      Dim sMod As String = "DrwThePol"

      Dim cmd_over As Boolean = False
      Dim bnd_plyid As ObjectId = ObjectId.Null

      ' Settings are the strings "Yes" and "No"; every test below compares against the exact text
      ' "Yes".
      Dim bDrwPol As String = RegGetValue("MapWorks", sMod, "DrwPol", "No")
      Dim bExtSeg As String = RegGetValue("MapWorks", sMod, "ExtSeg", "Yes")
      Dim bGenRep As String = RegGetValue("MapWorks", sMod, "GenRep", "No")
      Dim bTrmSeg As String = RegGetValue("MapWorks", sMod, "TrmSeg", "Yes")

      ' Repeats until a boundary is picked or the prompt is cancelled. A keyword only flips its
      ' toggle and the loop shows the new settings; any other status prompts again.
      Do Until cmd_over = True

         Call SupExtEditor.EchoString(SupExtEditor.ActEdt, String.Format("DS> Extend [{0}], Polygons [{1}], Report [{2}], Trim [{3}]", bExtSeg, bDrwPol, bGenRep, bTrmSeg), True)

         Dim PmtEntOptn As PromptEntityOptions
         Dim PmtEntReslt As PromptEntityResult

         PmtEntOptn = New PromptEntityOptions(vbCrLf + "DS> Boundary Polyline: ")

         PmtEntOptn.Keywords.Add("Extend")
         PmtEntOptn.Keywords.Add("Polygons")
         PmtEntOptn.Keywords.Add("Report")
         PmtEntOptn.Keywords.Add("Trim")

         PmtEntReslt = SupExtEditor.ActEdt.GetEntity(PmtEntOptn)

         If PmtEntReslt.Status = PromptStatus.Keyword Then

            Select Case PmtEntReslt.StringResult
               Case "Extend"
                  ' IIf flips the string; any value other than "Yes" becomes "Yes".
                  bExtSeg = IIf(bExtSeg = "Yes", "No", "Yes")
               Case "Polygons"
                  bDrwPol = IIf(bDrwPol = "Yes", "No", "Yes")
               Case "Report"
                  bGenRep = IIf(bGenRep = "Yes", "No", "Yes")
               Case "Trim"
                  bTrmSeg = IIf(bTrmSeg = "Yes", "No", "Yes")
            End Select

         ElseIf PmtEntReslt.Status = PromptStatus.OK Then

            bnd_plyid = PmtEntReslt.ObjectId
            cmd_over = True

         ElseIf PmtEntReslt.Status = PromptStatus.Cancel Then

            ' Cancel leaves bnd_plyid Null, so the IsValid test below skips all further work.
            cmd_over = True

         End If

      Loop

      If bnd_plyid.IsValid = True Then

         Dim PntList As List(Of SurveyPoint) = Nothing

         Using Trans As Transaction = SupExtDatabase.ActDbs.TransactionManager.StartTransaction

            ' Survey points are chosen through Points.SelectPoints inside a short transaction; the
            ' returned list is used for the rest of the command.
            PntList = Points.SelectPoints("")

            Trans.Commit()

         End Using

         '*** Check For Points

         If PntList.Count > 0 Then

            ' bndArea is the boundary area used in the report, and bndPntLst holds the flattened
            ' boundary points for every inside test. thePolIdLst collects the Voronoi lines so
            ' they can be erased later.
            Dim bndArea As Double = 0.0
            Dim bndPntLst As New List(Of Point3d)
            Dim thePolIdLst As New List(Of ObjectId)

            '*** Update Registry

            RegPutValue("MapWorks", sMod, "DrwPol", bDrwPol)
            ' Settings are written back only after a boundary was picked and points were found.
            RegPutValue("MapWorks", sMod, "ExtSeg", bExtSeg)
            RegPutValue("MapWorks", sMod, "GenRep", bGenRep)
            RegPutValue("MapWorks", sMod, "TrmSeg", bTrmSeg)

            Dim SegLst As List(Of Segment) = Nothing

            Dim TriLst As List(Of Triangle) = Nothing

            ' PntLoc is both the triangulation input and, later, the seed list for boundary
            ' tracing.
            Dim PntLoc As List(Of Point3d) = PointList.Locations(PntList)

            '*** Create Visual Delaunay Triangles

            Using Trans As Transaction = SupExtDatabase.ActDbs.TransactionManager.StartTransaction

               Dim BlkRec As BlockTableRecord = SupExtDatabase.ModelSpace(SupExtDatabase.ActDbs, OpenMode.ForWrite)

               Dim bndPline As Polyline = DirectCast(bnd_plyid.GetObject(OpenMode.ForRead), Polyline)

               ' Area is taken from the original polyline, before flattening.
               bndArea = bndPline.Area

               ' The flattened copy supplies bndPntLst and is the trimming curve; it is disposed
               ' when this Using ends, so all trimming happens inside it.
               Using bndPlin As Curve = SupExtCurve.Flattened(bndPline)

                  bndPntLst = SupExtCurve.Points(bndPlin)

                  TriLst = Triangulation.Triangulate(PntLoc, False)

                  SegLst = New List(Of Segment)

                  ' Each triangle contributes its three edges through SegmentList.CheckAdd. SegLst
                  ' is kept beyond this transaction for matching outside points to polygons.
                  For Each LTri As Triangle In TriLst

                     SegmentList.CheckAdd(SegLst, New Segment(LTri.PointA, LTri.PointB))
                     SegmentList.CheckAdd(SegLst, New Segment(LTri.PointB, LTri.PointC))
                     SegmentList.CheckAdd(SegLst, New Segment(LTri.PointC, LTri.PointA))

                  Next

                  For Each LSeg As Segment In SegLst

                     ' Edges are drawn as temporary vectors in colour index 8; they are not
                     ' database entities.
                     Call SupExtEditor.DrawLine(SupExtEditor.ActEdt, LSeg.BegPnt, LSeg.EndPnt, 8)

                  Next

                  '*** Create Thiessen Polygons

                  Dim VorLst As List(Of Segment) = TriangleList.Voronoi(TriLst, 4)

                  ' Orients each Voronoi segment so that, when only its end lies inside the
                  ' boundary, it is reversed and BegPnt becomes the inside end. The trimming and
                  ' extending below measure from BegPnt.
                  For Each VorSeg As Segment In VorLst

                     If SupExtPoint3d.Encloses(bndPntLst, VorSeg.BegPnt) = False AndAlso SupExtPoint3d.Encloses(bndPntLst, VorSeg.EndPnt) = True Then

                        VorSeg.Reverse()

                     End If

                  Next

                  ' Only segments with at least one end inside the boundary are drawn; segments
                  ' wholly outside are dropped.
                  For Each VorSeg As Segment In VorLst

                     '*** Draw Segments

                     If SupExtPoint3d.Encloses(bndPntLst, VorSeg.BegPnt) = True OrElse SupExtPoint3d.Encloses(bndPntLst, VorSeg.EndPnt) = True Then

                        Dim InsPtsCol As New Point3dCollection

                        ' The line is added to model space at once and opened for write so its end
                        ' point can be moved to a boundary crossing.
                        Dim vorSegLin As Line = SupExtBlockRec.AddLine(BlkRec, VorSeg.BegPnt, VorSeg.EndPnt).GetObject(OpenMode.ForWrite)

                        ' A segment whose EndInd is −1 is extended when Extend is on.
                        ' ExtendArgument lets the boundary meet the line extended beyond its ends.
                        If VorSeg.EndInd = -1 Then

                           '*** Out Will Be -1 & In Will Be Other 

                           If bExtSeg = "Yes" Then

                              bndPline.IntersectWith(vorSegLin, Intersect.ExtendArgument, InsPtsCol, IntPtr.Zero, IntPtr.Zero)

                           End If

                        Else

                           '*** In Is Always -1 & Trim Segments Outside Polygon Boundary

                           If bTrmSeg = "Yes" Then

                              ' With Trim on, a segment running from inside to outside is cut.
                              ' ExtendThis intersects the line, extended as needed, with the
                              ' flattened boundary.
                              If SupExtPoint3d.Encloses(bndPntLst, VorSeg.BegPnt) = True And _
                                 SupExtPoint3d.Encloses(bndPntLst, VorSeg.EndPnt) = False Then

                                 vorSegLin.IntersectWith(bndPlin, Intersect.ExtendThis, InsPtsCol, IntPtr.Zero, IntPtr.Zero)

                              End If

                           End If

                        End If

                        ' Crossings are sorted nearest first from BegPnt. The first one in the
                        ' direction BegPnt → EndPnt (azimuths equal within 1e-8) becomes the new
                        ' end, so crossings behind BegPnt are skipped. If none qualifies, the line
                        ' keeps its end.
                        If InsPtsCol.Count > 0 Then

                           Dim InsPnts As List(Of Point3d) = SupExtPntCollection.ToList3D(InsPtsCol)

                           SupExtPoint3d.SortByDist(InsPnts, VorSeg.BegPnt)

                           For Each InsPnt As Point3d In InsPnts

                              If FuzzEqual(SupExtMath.Azimuth(VorSeg.BegPnt, InsPnt), SupExtMath.Azimuth(VorSeg.BegPnt, VorSeg.EndPnt), 0.00000001) Then

                                 vorSegLin.EndPoint = InsPnt

                                 Exit For

                              End If

                           Next

                        End If

                        ' Every drawn Voronoi line is recorded, changed or not, so all can be
                        ' erased after polygon tracing.
                        thePolIdLst.Add(vorSegLin.ObjectId)

                     End If

                  Next

               End Using

               ' Committing puts the Voronoi lines into the drawing, where boundary tracing can
               ' find them.
               Trans.Commit()

            End Using

            '*** Create The Polygons If Necessary

            If bDrwPol = "Yes" Then

               ' plgPolIdLst collects traced polygons. behPntLst holds survey points outside the
               ' boundary, which are matched to polygons by edge crossings rather than enclosure.
               Dim plgPolIdLst As New List(Of ObjectId)

               Dim bInterSectBehind As Boolean = False

               Dim behPntLst As New List(Of SurveyPoint)

               Using Trans As Transaction = SupExtDatabase.ActDbs.TransactionManager.StartTransaction

                  ' Survey point entities are hidden during tracing and made visible again once it
                  ' is done.
                  For Each Pnt As SurveyPoint In PntList
                     DirectCast(Pnt.ObjectId.GetObject(OpenMode.ForWrite), Entity).Visible = False
                  Next

                  Trans.Commit()

               End Using

               '*** Interior Survey Points And Exterior Survey Points

               For Each Pnt As SurveyPoint In PntList

                  ' Points not enclosed by the boundary are set aside, and the flag turns on the
                  ' offset step.
                  If SupExtPoint3d.Encloses(bndPntLst, Pnt.Location) = False Then
                     behPntLst.Add(Pnt)
                     bInterSectBehind = True
                  End If

               Next

               Dim offPntLst As New List(Of Point3d)

               ' When any point lies outside, points on an inward offset of the boundary are added
               ' as extra tracing seeds just inside its edge.
               If bInterSectBehind = True Then

                  Dim dblOffset As Double = 2.0

                  Using Trans As Transaction = SupExtDatabase.ActDbs.TransactionManager.StartTransaction

                     ' This transaction ends without Commit, so disposing it discards the appended
                     ' offset curves. Only their points, copied into offPntLst, are kept.
                     Dim BlkRec As BlockTableRecord = SupExtDatabase.ModelSpace(SupExtDatabase.ActDbs, OpenMode.ForWrite)

                     Dim bndPlin As Polyline = DirectCast(bnd_plyid.GetObject(OpenMode.ForRead), Polyline)

                     ' The offset sign follows the vertex winding: 2.0 when clockwise, otherwise
                     ' GenDouble.Inverted(2.0). The area test below keeps only a result smaller
                     ' than the boundary.
                     Dim offDist As Double = IIf(SupExtPoint3d.Clockwise(bndPntLst) = True, dblOffset, DotNetSupp.GenDouble.Inverted(dblOffset))

                     Dim offColn As DBObjectCollection = bndPlin.GetOffsetCurves(offDist)

                     For Each offObj As DBObject In offColn

                        BlkRec.AppendEntity(offObj)

                        Trans.AddNewlyCreatedDBObject(offObj, True)

                        Dim offEnt As Entity = offObj.ObjectId.GetObject(OpenMode.ForWrite)

                        If TypeOf offEnt Is Polyline Then
                           Dim offPly As Polyline = DirectCast(offEnt, Polyline)
                           ' Only an offset polyline with less area than the boundary supplies
                           ' points; if several qualify, the last one wins.
                           If offPly.Area < bndArea Then
                              offPntLst = SupExtEntity.Points(offPly, dblOffset)
                           End If
                        End If

                     Next

                  End Using

               End If

               '*** Zoom Extents

               Dim bndExt As Extents3d = SupExtPoint3d.Extents(bndPntLst)

               ' Zooms to the boundary extents before tracing; the previous view is restored
               ' afterwards.
               Call SupExtEditor.ZoomWindow(SupExtEditor.ActEdt, bndExt.MinPoint, bndExt.MaxPoint, 0.05F)

               '*** Set Command System Variables

               Call IntelliCAD.ApplicationServices.Core.Application.SetSystemVariable("CMDECHO", 0)
               ' CMDECHO 0 and NOMUTT 1 quieten the command line during tracing. They are set back
               ' to NOMUTT 0 and CMDECHO 1 at the end, not to the values they had before.
               Call IntelliCAD.ApplicationServices.Core.Application.SetSystemVariable("NOMUTT", 1)

               ' Seeds are every survey location plus the inner offset points; offPntLst is empty
               ' when all points are inside.
               Dim plgPntsList As New List(Of Point3d)
               plgPntsList.AddRange(PntLoc.ToArray)
               plgPntsList.AddRange(offPntLst.ToArray)

               Dim strTime As DateTime = Now
               Dim actExts As New List(Of Extents3d)

               Call SupExtEditor.EchoString(SupExtEditor.ActEdt, "DS> Determining Polyline Areas ... ", False)
               ' DoEvents lets the message show before the long tracing loop.
               Call DotNetSupp.GenSystem.DoEvents()

               Using Trans As Transaction = SupExtDatabase.ActDbs.TransactionManager.StartTransaction

                  Dim BlkRec As BlockTableRecord = SupExtDatabase.ModelSpace(SupExtDatabase.ActDbs, OpenMode.ForWrite)

                  For Each plgPnt As Point3d In plgPntsList
                     ' TraceBoundary returns the curves enclosing each seed point, with island
                     ' detection off. Region results are converted to polylines, and polyline
                     ' results are used as they are.
                     For Each bndObj As DBObject In SupExtEditor.ActEdt().TraceBoundary(plgPnt, False)
                        If TypeOf bndObj Is Teigha.DatabaseServices.Region Then
                           For Each curObj As Polyline In SupExtRegion.ToPolylines(DirectCast(bndObj, Teigha.DatabaseServices.Region))
                              ' Neighbouring seeds can trace the same cell, so a polygon is kept
                              ' only if its GeometricExtents are not already in actExts.
                              If actExts.Contains(curObj.GeometricExtents) = False Then
                                 BlkRec.AppendEntity(curObj)
                                 Trans.AddNewlyCreatedDBObject(curObj, True)
                                 actExts.Add(curObj.GeometricExtents)
                                 plgPolIdLst.Add(curObj.ObjectId)
                              End If
                           Next
                        ElseIf TypeOf bndObj Is Polyline Then
                           Dim curObj As Polyline = DirectCast(bndObj, Polyline)
                           If actExts.Contains(curObj.GeometricExtents) = False Then
                              BlkRec.AppendEntity(curObj)
                              Trans.AddNewlyCreatedDBObject(curObj, True)
                              actExts.Add(curObj.GeometricExtents)
                              plgPolIdLst.Add(curObj.ObjectId)
                           End If
                        End If
                     Next
                  Next

                  Trans.Commit()

               End Using

               '*** End Of Routine

               Call SupExtEditor.EchoString(SupExtEditor.ActEdt, "DS> Determining Polyline Areas ... " + Now.Subtract(strTime).TotalSeconds.ToString("0.0000 Seconds"), True)
               Call DotNetSupp.GenSystem.DoEvents()

               Call SupExtEditor.ZoomPrevious(SupExtEditor.ActEdt)

               Call IntelliCAD.ApplicationServices.Core.Application.SetSystemVariable("NOMUTT", 0)
               Call IntelliCAD.ApplicationServices.Core.Application.SetSystemVariable("CMDECHO", 1)

               Using Trans As Transaction = SupExtDatabase.ActDbs.TransactionManager.StartTransaction

                  For Each Pnt As SurveyPoint In PntList
                     DirectCast(Pnt.ObjectId.GetObject(OpenMode.ForWrite), Entity).Visible = True
                  Next

                  ' The Voronoi lines are erased only now, after tracing has used them, in the
                  ' same transaction that makes the points visible again.
                  SupExtDatabase.ObjectErase(SupExtDatabase.ActDbs, thePolIdLst)

                  Trans.Commit()

               End Using

               Dim pntPolIdLst As New List(Of ObjectId)

               Using Trans As Transaction = SupExtDatabase.ActDbs.TransactionManager.StartTransaction

                  For Each plgId As ObjectId In plgPolIdLst

                     Dim actPnt As SurveyPoint = Nothing

                     ' Opened for write because the matched survey point's attributes are stored
                     ' on the polygon.
                     Dim plgPly As Polyline = DirectCast(plgId.GetObject(OpenMode.ForWrite), Polyline)

                     Dim plyPnt As List(Of Point3d) = SupExtCurve.Points(plgPly)

                     ' First choice is the survey point enclosed by this polygon, taking the first
                     ' found in PntList order.
                     For Each Pnt As SurveyPoint In PntList
                        If SupExtPoint3d.Encloses(plyPnt, Pnt.Location) = True Then
                           actPnt = Pnt
                           Exit For
                        End If
                     Next

                     ' With no enclosed point, each outside point is tried. Its Delaunay edges are
                     ' turned so BegPnt is that point, and a polygon side crossing one of them at
                     ' its midpoint marks its cell. A Voronoi edge is the perpendicular bisector
                     ' of a Delaunay edge, so the two meet at that edge's midpoint.
                     If actPnt Is Nothing Then

                        For Each Pnt As SurveyPoint In behPntLst
                           Dim pntSeg As New List(Of Segment)
                           For Each lSeg As Segment In SegLst
                              If SupExtPoint3d.FuzzEquals(lSeg.BegPnt, Pnt.Location, True) = True Then
                                 pntSeg.Add(lSeg)
                              ElseIf SupExtPoint3d.FuzzEquals(lSeg.EndPnt, Pnt.Location, True) = True Then
                                 pntSeg.Add(lSeg.Reversed)
                              End If
                           Next
                           Dim intPnt As New Point3d
                           Dim FndInt As Boolean = False
                           For Each plySeg As Segment In pntSeg
                              For PlyIdx As Integer = 0 To plyPnt.Count - 2

                                 ' A positive result means the two directions intersect, with the
                                 ' crossing placed in intPnt.
                                 Dim IntRes As Integer = SupExtMath.PntIntDirDir(plySeg.BegPnt,
                                                                              plySeg.EndPnt,
                                                                              plyPnt(PlyIdx),
                                                                              plyPnt(PlyIdx + 1),
                                                                              intPnt)

                                 If IntRes > 0 Then

                                    ' Example: edge (0,0)–(10,0) and a polygon side on x = 5 meet
                                    ' at (5,0), the edge's midpoint, so the point is taken.
                                    If SupExtPoint3d.FuzzEquals(intPnt, SupExtPoint3d.HalfWayTo(plySeg.BegPnt, plySeg.EndPnt), True) = True Then
                                       actPnt = Pnt
                                       FndInt = True
                                       Exit For
                                    End If

                                 End If

                              Next

                              ' Leaves the edge loop once a match is found; the check after it
                              ' then stops the scan of outside points.
                              If FndInt = True Then
                                 Exit For
                              End If

                           Next

                           If actPnt IsNot Nothing Then
                              Exit For
                           End If

                        Next
                     End If

                     If actPnt IsNot Nothing Then

                        ' Attributes stored on the polygon under DSMW_XDATA: point id, number,
                        ' location to two decimals, raw description, then every extended field of
                        ' the point.
                        Dim plgAttr As New Dictionary(Of String, String)

                        plgAttr.Add("ObjectId", SupExtObjectId.AsString(actPnt.ObjectId))
                        plgAttr.Add("PointNum", actPnt.Point)
                        plgAttr.Add("Location", SupExtPoint3d.ToStringXYZ(actPnt.Location, "0.00"))
                        plgAttr.Add("Describe", actPnt.RawDescription)

                        For Each keyVal As KeyValuePair(Of String, String) In actPnt.Extended
                           plgAttr.Add(keyVal.Key, keyVal.Value)
                        Next

                        SupExtEntity.SetExtended(plgPly, plgAttr, "DSMW_XDATA")

                        ' Only polygons that received a point are listed for the report.
                        pntPolIdLst.Add(plgId)

                        ' An outside point is removed once assigned, so it cannot be matched to a
                        ' second polygon.
                        If behPntLst.Contains(actPnt) = True Then
                           behPntLst.Remove(actPnt)
                        End If

                     End If

                  Next

                  Trans.Commit()

               End Using

               If bGenRep = "Yes" Then

                  Dim TotPolArea As Double = 0.0

                  Using grdView As New DataGridView

                     grdView.AllowUserToAddRows = False
                     grdView.RowHeadersVisible = False

                     grdView.Columns.Add("COL000", "Point")
                     grdView.Columns.Add("COL001", "Area")
                     grdView.Columns.Add("COL002", "Percent")
                     grdView.Columns.Add("COL003", "Description")

                     grdView.Columns("COL000").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

                     ' Columns 1 and 2 (Area and Percent) show three decimals, right-aligned.
                     For Idx As Integer = 1 To 2
                        grdView.Columns(Idx).DefaultCellStyle.Format = "N3"
                        grdView.Columns(Idx).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                     Next

                     grdView.Tag = "Thiessen Polygons Report"

                     Using SupExtDatabase.ActDbs.TransactionManager.StartTransaction()

                        For Each plgId As ObjectId In pntPolIdLst

                           Dim polPln As Polyline = plgId.GetObject(OpenMode.ForRead)
                           Dim polDtl As Dictionary(Of String, String) = SupExtEntity.GetExtended(polPln, "DSMW_XDATA")
                           Dim GrdRow As Integer = grdView.Rows.Add

                           ' Numeric point numbers are stored as Integer so the custom sort orders
                           ' them by value; others stay strings.
                           If IsNumeric(polDtl("PointNum")) = True Then
                              grdView("COL000", GrdRow).Value = GenStrings.ToInteger(polDtl("PointNum"))
                           Else
                              grdView("COL000", GrdRow).Value = polDtl("PointNum")
                           End If

                           grdView("COL001", GrdRow).Value = polPln.Area
                           ' Percent of the boundary area: for example, 250 of 1000 gives 25.000.
                           grdView("COL002", GrdRow).Value = GenDouble.MultiplyBy(GenDouble.DivideBy(polPln.Area, bndArea), 100.0)
                           grdView("COL003", GrdRow).Value = polDtl("Describe")

                           TotPolArea += polPln.Area

                        Next

                     End Using

                     ' Two integers compare by value, an integer sorts before any string, and
                     ' strings compare as text. For example, 10, 2, "A" sorts to 2, 10, "A".
                     AddHandler grdView.SortCompare, Sub(s As Object, e As DataGridViewSortCompareEventArgs)
                                                        Dim n1 As Boolean = TypeOf e.CellValue1 Is Integer
                                                        Dim n2 As Boolean = TypeOf e.CellValue2 Is Integer
                                                        If n1 AndAlso n2 Then
                                                           e.SortResult = CInt(e.CellValue1).CompareTo(CInt(e.CellValue2))
                                                        ElseIf n1 <> n2 Then
                                                           e.SortResult = If(n1, -1, 1)
                                                        Else
                                                           e.SortResult = String.Compare(System.Convert.ToString(e.CellValue1), System.Convert.ToString(e.CellValue2))
                                                        End If
                                                        e.Handled = True
                                                     End Sub

                     ' Sorting happens before the summary rows are added, so those rows stay at
                     ' the bottom.
                     grdView.Sort(grdView.Columns(0), System.ComponentModel.ListSortDirection.Ascending)

                     grdView.Rows.Add("", TotPolArea, "", "Total of Rows")
                     grdView.Rows.Add("", bndArea, "", "Polyline Area")
                     ' Difference is total polygon area minus boundary area, for example 998.5 −
                     ' 1000 = −1.5. A non-zero value means the listed polygons do not cover the
                     ' boundary area exactly.
                     grdView.Rows.Add("", GenDouble.Subtract(TotPolArea, bndArea), "", "Area Difference")

                     ' The finished grid goes to SupExtDataGrid.PromptOutput and is disposed when
                     ' the Using block ends.
                     Call SupExtDataGrid.PromptOutput(grdView)

                  End Using
               End If

            End If

         End If

      End If

   End Sub

#End Region

End Module
#End Region
