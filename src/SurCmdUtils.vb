' Prompt-driven surface commands for the drawing editor: each public Sub runs a whole command,
' such as tagging figures, editing 3DFACE entities, labelling contours, building or splitting TIN
' surfaces, tracing spill contours or exporting points. Most commands read their last option from
' the MapWorks registry key as the prompt default and write the chosen option back. They then do
' their drawing work inside one transaction on the active database, which is committed at the end.
' Surfaces are chosen with Surfaces.EditorSelect and handled by name or key through Surfaces,
' TinSurface and GridSurface. System variables changed for a prompt, such as OSMODE, SNAPMODE and
' SNAPUNIT, are saved first and set back when the prompting ends.
Imports DotNetSupp
Imports IntelliCAD.ApplicationServices.Core
Imports IntelliCAD.EditorInput
Imports IntelliCAD.Geometry
Imports Teigha.Geometry
Imports Teigha.DatabaseServices
Imports Teigha.Runtime

Public Module SurCmdUtils
#Region "Surface Extract Utilities"
   ''' <summary>
   ''' Runs a keyword loop that assigns, reports, highlights or removes a two-value tag stored as
   ''' extended data on linear entities. PrcOpt picks the tag kind: BND stores it under
   ''' DSMW_BOUNDTAG with Exterior or Interior, and BRK stores it under DSMW_BREAKTAG with Hard or
   ''' Soft. With any other PrcOpt, RegAppStr and TagOptions stay empty. After each option the loop
   ''' returns to the prompt, so several operations can be done in one command.
   ''' </summary>
   Public Sub TagFigures(PrcOpt As String)
      SupExtEditor.SetCommandHelp(SupExtEditor.ActEdt(), "")
      Dim RegAppStr As String = ""
      Dim TagOptions As New List(Of String)
      Select Case PrcOpt
         Case "BND" : RegAppStr = "DSMW_BOUNDTAG" : TagOptions.Add("Exterior") : TagOptions.Add("Interior")
         Case "BRK" : RegAppStr = "DSMW_BREAKTAG" : TagOptions.Add("Hard") : TagOptions.Add("Soft")
      End Select
      Dim ValRes As Boolean = False
      ' ValRes becomes True only on eXit or on a prompt status other than OK or Keyword, so every
      ' other option comes back to this prompt.
      Do While ValRes = False
         Dim PO As New PromptKeywordOptions(vbLf & "DS> Option ")
         PO.Keywords.Add("Assign") : PO.Keywords.Add("Identify") : PO.Keywords.Add("Highlight") : PO.Keywords.Add("Remove")
         ' eXit is the default keyword, and choosing it ends the loop.
         PO.Keywords.Add("eXit") : PO.AllowNone = True : PO.Keywords.Default = "eXit"
         Dim PR As PromptResult = SupExtEditor.ActEdt.GetKeywords(PO)
         ' Statuses other than OK and Keyword, such as a cancel, take the Else branch and end the
         ' loop.
         If PR.Status = PromptStatus.OK OrElse PR.Status = PromptStatus.Keyword Then
            Select Case PR.StringResult.ToUpper()
               Case "ASSIGN"
                  Dim SO As New PromptKeywordOptions(vbLf & "DS> Tag As ")
                  ' The second keyword list is built from TagOptions, so its first entry is the
                  ' default and the chosen name can be found again with IndexOf.
                  SO.Keywords.Add(TagOptions(0)) : SO.Keywords.Add(TagOptions(1)) : SO.Keywords.Default = TagOptions(0)
                  Dim SR As PromptResult = SupExtEditor.ActEdt.GetKeywords(SO)
                  If SR.Status = PromptStatus.OK OrElse SR.Status = PromptStatus.Keyword Then
                     Dim TV As New List(Of TypedValue)
                     ' DxfCode.Start filters on the entity type name, so only arcs, lines,
                     ' multilines, polylines, lightweight polylines and splines can be picked here
                     ' and in the other selections of this module that use the same list.
                     TV.Add(New TypedValue(DxfCode.Start, "ARC,LINE,MLINE,POLYLINE,LWPOLYLINE,SPLINE"))
                     Dim Filter As New SelectionFilter(TV.ToArray())
                     Dim Res As PromptSelectionResult = SupExtEditor.ActEdt.GetSelection(Filter)
                     If Res.Status = PromptStatus.OK Then
                        Using T As Transaction = SupExtDatabase.ActDbs.TransactionManager.StartTransaction
                           Dim Dbs As Database = SupExtDatabase.ActDbs
                           ' The application name is registered in the drawing before a buffer
                           ' naming it is written, since extended data can only carry a registered
                           ' application name.
                           SupExtDatabase.RegAppAdd(Dbs, RegAppStr)
                           Using B As New ResultBuffer
                              B.Add(New TypedValue(DxfCode.ExtendedDataRegAppName, RegAppStr))
                              ' The stored 16-bit value is the keyword's position plus one: with
                              ' BRK, picking Soft gives IndexOf = 1 and stores 2, while Hard
                              ' stores 1. Identify subtracts one again to get the name back.
                              B.Add(New TypedValue(DxfCode.ExtendedDataInteger16, TagOptions.IndexOf(SR.StringResult) + 1))
                              For Each Id As ObjectId In Res.Value.GetObjectIds
                                 Dim Plin As Entity = Id.GetObject(OpenMode.ForWrite)
                                 ' The same buffer is assigned to every selected entity. Setting
                                 ' XData under this application name replaces any earlier data
                                 ' under that name, so assigning again switches the tag instead of
                                 ' adding a second one.
                                 Plin.XData = B
                              Next
                           End Using
                           T.Commit()
                        End Using
                     End If
                  End If
               Case "IDENTIFY"
                  Dim PO2 As New PromptEntityOptions(vbLf & "DS> Select Object:")
                  PO2.SetRejectMessage(vbLf & "DS> Selection Error !")
                  Dim Res As PromptEntityResult = SupExtEditor.ActEdt.GetEntity(PO2)
                  If Res.Status = PromptStatus.OK Then
                     Dim Tag As Integer = 0
                     Using T As Transaction = SupExtDatabase.ActDbs.TransactionManager.StartTransaction
                        Dim Id As ObjectId = Res.ObjectId
                        Dim Obj As Entity = Id.GetObject(OpenMode.ForRead)
                        ' The entity is only read, and its tag value is taken only when its
                        ' extended data lists this application; otherwise the no-tag message is
                        ' shown.
                        If SupExtEntity.XdataNames(Obj).Contains(RegAppStr) Then
                           ' Item 0 of the application's buffer is the application name itself, so
                           ' item 1 is the integer written by Assign.
                           Dim Buff As TypedValue = Obj.GetXDataForApplication(RegAppStr).AsArray(1)
                           Tag = Buff.Value
                           ' A stored value of 1 or 2 maps back to TagOptions(0) or TagOptions(1).
                           SupExtEditor.EchoString(SupExtEditor.ActEdt(), "DS> Object Tagged as " & TagOptions(Tag - 1) & " Breakline.", True)
                        Else
                           SupExtEditor.EchoString(SupExtEditor.ActEdt(), "DS> Object Has No Tag Designation!", True)
                        End If
                        T.Commit()
                     End Using
                  End If
               Case "HIGHLIGHT"
                  SupExtEditor.EchoString(SupExtEditor.ActEdt(), "DS> Select Objects to Evaluate ...", True)
                  Dim TV As New List(Of TypedValue)
                  TV.Add(New TypedValue(DxfCode.Start, "ARC,LINE,MLINE,POLYLINE,LWPOLYLINE,SPLINE"))
                  Dim Filter As New SelectionFilter(TV.ToArray())
                  Dim Res As PromptSelectionResult = SupExtEditor.ActEdt.GetSelection(Filter)
                  If Res.Status = PromptStatus.OK Then
                     Dim Cnt As Integer = 0
                     Using T As Transaction = SupExtDatabase.ActDbs.TransactionManager.StartTransaction
                        For Each ObjId As ObjectId In Res.Value.GetObjectIds
                           Dim Obj As Entity = ObjId.GetObject(OpenMode.ForRead)
                           ' Only entities that carry this command's application data are
                           ' highlighted. Cnt counts them so the message can compare it with the
                           ' total picked, for example (3) of (10).
                           If SupExtEntity.XdataNames(Obj).Contains(RegAppStr) Then
                              Obj.Highlight()
                              Cnt += 1
                           End If
                        Next
                        T.Commit()
                     End Using
                     SupExtEditor.EchoString(SupExtEditor.ActEdt(), "DS> " & RegAppStr & " (" & Cnt.ToString & ") of (" & Res.Value.GetObjectIds.Length.ToString & ") Objects Highlighted", True)
                  End If
               Case "REMOVE"
                  SupExtEditor.EchoString(SupExtEditor.ActEdt(), "DS> Select Objects to Remove Tags ...", True)
                  Dim TV As New List(Of TypedValue)
                  TV.Add(New TypedValue(DxfCode.Start, "ARC,LINE,MLINE,POLYLINE,LWPOLYLINE,SPLINE"))
                  ' Adding the application name to the filter limits the selection to entities
                  ' that already carry this tag, so untagged entities are skipped by the selection
                  ' itself.
                  TV.Add(New TypedValue(DxfCode.ExtendedDataRegAppName, RegAppStr))
                  Dim Filter As New SelectionFilter(TV.ToArray())
                  Dim Res As PromptSelectionResult = SupExtEditor.ActEdt.GetSelection(Filter)
                  If Res.Status = PromptStatus.OK Then
                     Using T As Transaction = SupExtDatabase.ActDbs.TransactionManager.StartTransaction
                        ' When a buffer holding only the application name, with no values after
                        ' it, is assigned, it removes that application's extended data from each
                        ' entity and leaves other applications' data in place.
                        Using B As New ResultBuffer
                           B.Add(New TypedValue(DxfCode.ExtendedDataRegAppName, RegAppStr))
                           For Each ObjId As ObjectId In Res.Value.GetObjectIds
                              Dim Plin As Entity = ObjId.GetObject(OpenMode.ForWrite)
                              Plin.XData = B
                           Next
                        End Using
                        T.Commit()
                     End Using
                  End If
               Case "EXIT" : ValRes = True
            End Select
         Else
            ValRes = True
         End If
      Loop
   End Sub
   ''' <summary>
   ''' Runs one 3DFACE tool, chosen by keyword, on a user selection, all within a single transaction
   ''' that is committed at the end. The last keyword used is kept in the registry and offered as
   ''' the default. Restore works on LINE entities and rebuilds faces from them; every other option
   ''' selects 3DFACE entities. Options that add entities append them to model space through Btbr or
   ''' to the space returned by SupExtEditor.ActSpc.
   ''' </summary>
   Public Sub FaceCmds()
      SupExtEditor.SetCommandHelp(SupExtEditor.ActEdt(), "")
      Dim PO As New PromptKeywordOptions(vbCrLf & "DS> Option:")
      PO.Keywords.Add("Boundaries") : PO.Keywords.Add("Direction") : PO.Keywords.Add("edGes") : PO.Keywords.Add("Elevation")
      PO.Keywords.Add("eXplode") : PO.Keywords.Add("Location") : PO.Keywords.Add("Normals") : PO.Keywords.Add("Offsets")
      PO.Keywords.Add("Point") : PO.Keywords.Add("Restore") : PO.Keywords.Add("Stats") : PO.Keywords.Add("subdiVide")
      PO.Keywords.Default = GenRegistry.RegGetValue("MapWorks", "SurFacCmd", "PrcOpt", "Stats")
      Dim PR As PromptResult = SupExtEditor.ActEdt.GetKeywords(PO)
      If PR.Status = PromptStatus.OK Or PR.Status = PromptStatus.Keyword Then
         GenRegistry.RegPutValue("MapWorks", "SurFacCmd", "PrcOpt", PR.StringResult)
         Dim TV(0) As TypedValue
         ' The type filter follows the option: Restore needs lines to rebuild faces from, and
         ' every other option needs 3DFACE entities. The selection is made before the option runs,
         ' so even Edges, which then works on all faces, asks for a selection first.
         TV.SetValue(New TypedValue(DxfCode.Start, IIf(PR.StringResult.ToUpper() = "RESTORE", "LINE", "3DFACE")), 0)
         Dim Filter As New SelectionFilter(TV)
         Dim Res As PromptSelectionResult = SupExtEditor.ActEdt.GetSelection(Filter)
         If Res.Status = PromptStatus.OK Then
            ' FaceList holds the picked ids for the option below; for Restore these are line ids,
            ' despite the name.
            Dim FaceList As New List(Of ObjectId)(Res.Value.GetObjectIds)
            Dim Dbs As Database = Application.DocumentManager.MdiActiveDocument.Database
            Using T As Transaction = Dbs.TransactionManager.StartTransaction()
               ' Model space is opened for write so that the options that create faces, lines or
               ' copies can append to Btbr.
               Dim Btbl As BlockTable = Dbs.BlockTableId.GetObject(OpenMode.ForWrite)
               Dim Btbr As BlockTableRecord = T.GetObject(Btbl(BlockTableRecord.ModelSpace), OpenMode.ForWrite)
               Select Case PR.StringResult.ToUpper()
                  Case "BOUNDARIES"
                     ' Start records the time so the closing message can report the elapsed
                     ' seconds.
                     Dim Start As DateTime = Now() : SupExtEditor.EchoString(SupExtEditor.ActEdt(), "DS> Dissolving Faces, Forming Polylines ... ", False) : GenSystem.DoEvents()
                     Dim Col As New DBObjectCollection
                     For Each ObjId As ObjectId In FaceList
                        ' Each face becomes a closed 2D polyline of its distinct vertices, so a
                        ' triangle stored with one repeated vertex gives three vertices. Polylines
                        ' with zero area, from faces whose points coincide or are collinear, are
                        ' left out of the region input.
                        Dim UPnts As List(Of Point3d) = SupExtFace.UniquePoints(ObjId.GetObject(OpenMode.ForRead))
                        Dim Plin As New Polyline(UPnts.Count)
                        For N As Integer = 0 To UPnts.Count - 1
                           Plin.AddVertexAt(N, SupExtPoint3d.To2D(UPnts(N)), 0.0, 0.0, 0.0)
                        Next
                        Plin.Closed = True
                        If Plin.Area > 0.0 Then Col.Add(Plin)
                     Next
                     ' Regions are built from the closed polylines. Every region after the first
                     ' is united into the first and then disposed, so Main ends up as the
                     ' dissolved outline of all the faces.
                     Dim Rgns As DBObjectCollection = Region.CreateFromCurves(Col)
                     Using Main As Region = Rgns(0)
                        For N As Integer = 1 To Rgns.Count - 1
                           Main.BooleanOperation(BooleanOperationType.BoolUnite, Rgns(N))
                           Rgns(N).Dispose()
                        Next
                        ' The united region is turned back into polylines, which are appended to
                        ' the current space and registered with the transaction; these are the
                        ' only entities this option adds.
                        Dim Plins As DBObjectCollection = SupExtRegion.ToPolylines(Main)
                        For Each T2 As DBObject In Plins
                           SupExtEditor.ActSpc.AppendEntity(T2)
                           T.AddNewlyCreatedDBObject(T2, True)
                        Next
                     End Using
                     ' The temporary face polylines were never added to the database, so they are
                     ' disposed here.
                     For Each Plin2 As DBObject In Col : Plin2.Dispose() : Next
                     SupExtEditor.EchoString(SupExtEditor.ActEdt(), "DS> Dissolving Faces, Forming Polylines ... " & Now().Subtract(Start).TotalSeconds.ToString("0.0000 Seconds"), True) : GenSystem.DoEvents()
                  Case "DIRECTION"
                     Dim PO2 As New PromptKeywordOptions(vbCrLf & "DS> Set Direction ")
                     PO2.Keywords.Add("clockWise") : PO2.Keywords.Add("Counterclockwise") : PO2.Keywords.Default = "Counterclockwise"
                     Dim PR2 As PromptResult = SupExtEditor.ActEdt.GetKeywords(PO2)
                     If PR2.Status = PromptStatus.OK Or PR2.Status = PromptStatus.Keyword Then
                        ' BadDir is True when clockwise was chosen. A face is reversed whenever
                        ' its own winding differs from the wanted one: with Counterclockwise,
                        ' BadDir is False, so a clockwise face (IsClockwise True) is reversed and
                        ' a counterclockwise one is left alone.
                        Dim BadDir As Boolean = IIf(PR2.StringResult = "clockWise", True, False)
                        For Each ObjId As ObjectId In FaceList
                           Dim Face As Face = ObjId.GetObject(OpenMode.ForRead)
                           If SupExtFace.IsClockwise(Face) <> BadDir Then
                              ' The face is opened for read and upgraded only when it must change,
                              ' so faces already in the right direction are not modified.
                              Face.UpgradeOpen()
                              SupExtFace.Reverse(Face)
                           End If
                        Next
                     End If
                  Case "EDGES"
                     Dim PO2 As New PromptKeywordOptions(vbCrLf & "DS> SubOption:")
                     PO2.Keywords.Add("Display") : PO2.Keywords.Add("oN") : PO2.Keywords.Add("Off")
                     PO2.Keywords.Default = "Display"
                     Dim PR2 As PromptResult = SupExtEditor.ActEdt.GetKeywords(PO2)
                     ' Only an OK status runs a sub-option here.
                     If PR2.Status = PromptStatus.OK Then
                        Select Case PR2.StringResult.ToUpper()
                           Case "DISPLAY"
                              SupExtEditor.EchoString(SupExtEditor.ActEdt(), "DS> Displaying All Faces ... ", False)
                              Dim TV2() As TypedValue = {New TypedValue(DxfCode.Start, "3DFACE")}
                              Dim Filter2 As New SelectionFilter(TV2)
                              ' Each sub-option works on every 3DFACE in the drawing found by
                              ' SelectAll, not on the faces picked earlier.
                              Dim Res2 As PromptSelectionResult = SupExtEditor.ActEdt.SelectAll(Filter2)
                              If Res2.Status = PromptStatus.OK Then
                                 For Each Id As ObjectId In Res2.Value.GetObjectIds
                                    Dim Fce As Face = T.GetObject(Id, OpenMode.ForRead)
                                    ' The four edges 0-1, 1-2, 2-3 and 3-0 are drawn as temporary
                                    ' vectors in color 7. They are not database entities and do
                                    ' not change the faces.
                                    SupExtEditor.ActEdt.DrawVector(Fce.GetVertexAt(0), Fce.GetVertexAt(1), 7, False)
                                    SupExtEditor.ActEdt.DrawVector(Fce.GetVertexAt(1), Fce.GetVertexAt(2), 7, False)
                                    SupExtEditor.ActEdt.DrawVector(Fce.GetVertexAt(2), Fce.GetVertexAt(3), 7, False)
                                    SupExtEditor.ActEdt.DrawVector(Fce.GetVertexAt(3), Fce.GetVertexAt(0), 7, False)
                                 Next
                              End If
                              SupExtEditor.EchoString(SupExtEditor.ActEdt(), "DS> Displaying All Faces ... Done.", True)
                           Case "ON"
                              SupExtEditor.EchoString(SupExtEditor.ActEdt(), "DS> Turning On All Face Edges ... ", False)
                              Dim TV2() As TypedValue = {New TypedValue(DxfCode.Start, "3DFACE")}
                              Dim Filter2 As New SelectionFilter(TV2)
                              Dim Res2 As PromptSelectionResult = SupExtEditor.ActEdt.SelectAll(Filter2)
                              If Res2.Status = PromptStatus.OK Then
                                 For Each Id As ObjectId In Res2.Value.GetObjectIds
                                    Dim Fce As Face = T.GetObject(Id, OpenMode.ForWrite)
                                    ' Each of the four edge indices 0 to 3 is made visible; Off
                                    ' below makes the same four invisible.
                                    For N As Short = 0 To 3 : Fce.MakeEdgeVisibleAt(N) : Next
                                 Next
                              End If
                              SupExtEditor.EchoString(SupExtEditor.ActEdt(), "DS> Turning On All Face Edges ... Done.", True)
                           Case "OFF"
                              SupExtEditor.EchoString(SupExtEditor.ActEdt(), "DS> Turning Off All Face Edges ... ", False)
                              Dim TV2() As TypedValue = {New TypedValue(DxfCode.Start, "3DFACE")}
                              Dim Filter2 As New SelectionFilter(TV2)
                              Dim Res2 As PromptSelectionResult = SupExtEditor.ActEdt.SelectAll(Filter2)
                              If Res2.Status = PromptStatus.OK Then
                                 For Each Id As ObjectId In Res2.Value.GetObjectIds
                                    Dim Fce As Face = T.GetObject(Id, OpenMode.ForWrite)
                                    For N As Short = 0 To 3 : Fce.MakeEdgeInvisibleAt(N) : Next
                                 Next
                              End If
                              SupExtEditor.EchoString(SupExtEditor.ActEdt(), "DS> Turning Off All Face Edges ... Done.", True)
                        End Select
                     End If
                  Case "ELEVATION"
                     Dim PO2 As New PromptKeywordOptions(vbCrLf & "DS> SubOption:")
                     PO2.Keywords.Add("Flatten") : PO2.Keywords.Add("Elevate") : PO2.Keywords.Default = "Flatten"
                     Dim PR2 As PromptResult = SupExtEditor.ActEdt.GetKeywords(PO2)
                     If PR2.Status = PromptStatus.OK Then
                        Dim Msg As String = ""
                        ' The same number prompt serves both sub-options: it is an absolute
                        ' elevation for Flatten and a vertical shift for Elevate.
                        If PR2.StringResult = "Flatten" Then Msg = "DS> Flatten Elevation:" Else Msg = "DS> Vertical Difference:"
                        Dim PDO As New PromptDoubleOptions(vbCrLf & Msg) : PDO.DefaultValue = 0.0
                        Dim PDR As PromptDoubleResult = SupExtEditor.ActEdt.GetDouble(PDO)
                        If PDR.Status = PromptStatus.OK Then
                           If PR2.StringResult = "Flatten" Then
                              For Each ObjId As ObjectId In FaceList
                                 Dim Face As Face = ObjId.GetObject(OpenMode.ForWrite)
                                 ' Flatten passes the entered elevation to SupExtFace.Flatten for
                                 ' each selected face.
                                 SupExtFace.Flatten(Face, PDR.Value)
                              Next
                           Else
                              ' A zero shift is skipped, so no face is opened for write without a
                              ' change. Otherwise each face is moved along Z by the entered
                              ' amount; for example, -2.5 lowers every vertex by 2.5.
                              If Not PDR.Value.Equals(0.0) Then
                                 Dim Vect As New Vector3d(0.0, 0.0, PDR.Value)
                                 For Each ObjId As ObjectId In FaceList
                                    CType(ObjId.GetObject(OpenMode.ForWrite), Entity).TransformBy(Matrix3d.Displacement(Vect))
                                 Next
                              End If
                           End If
                        End If
                     End If
                  Case "EXPLODE"
                     Dim SegList As New List(Of Segment)
                     For Each ObjId As ObjectId In FaceList
                        Dim Face As Face = ObjId.GetObject(OpenMode.ForWrite)
                        ' Edge N runs from vertex N to vertex N+1, and edge 3 wraps back to vertex
                        ' 0, giving the four edges 0-1, 1-2, 2-3 and 3-0.
                        For N As Integer = 0 To 3
                           Dim BP As Integer = N
                           Dim EP As Integer = IIf(N < 3, N + 1, 0)
                           Dim Seg As New Segment(Face.GetVertexAt(BP), Face.GetVertexAt(EP))
                           ' Edges with no plan length are dropped, which removes the repeated
                           ' edge of a triangle stored as four vertices. SegmentList.Contains then
                           ' keeps an edge shared by two faces only once.
                           If Seg.Length2D > 0.0 Then
                              If Not SegmentList.Contains(SegList, Seg.BegPnt, Seg.EndPnt) Then SegList.Add(Seg)
                           End If
                        Next
                     Next
                     For Each Seg As Segment In SegList
                        Dim Ln As New Line(Seg.BegPnt, Seg.EndPnt)
                        SupExtEditor.ActSpc().AppendEntity(Ln)
                        T.AddNewlyCreatedDBObject(Ln, True)
                     Next
                     ' The source faces are erased after their edges have been added as lines.
                     SupExtDatabase.ObjectErase(SupExtDatabase.ActDbs(), FaceList)
                  Case "LOCATION"
                     Dim ExitLoop As Boolean = False
                     ' Points are picked until the point prompt returns anything other than OK.
                     Do While ExitLoop = False
                        Dim PO2 As New PromptPointOptions(vbLf & "DS> Pick Point:")
                        Dim PR2 As PromptPointResult = SupExtEditor.ActEdt.GetPoint(PO2)
                        If PR2.Status = PromptStatus.OK Then
                           For Each ObjId As ObjectId In FaceList
                              ' The pick is tested against each face's distinct vertices. The
                              ' first face that encloses it supplies the elevation, and Exit For
                              ' stops the search there.
                              Dim Pnts As List(Of Point3d) = SupExtFace.UniquePoints(ObjId.GetObject(OpenMode.ForWrite))
                              If SupExtPoint3d.Encloses(Pnts, PR2.Value) Then
                                 Dim Elv As Double = New Triangle(Pnts).ElevationAt(PR2.Value)
                                 ' An elevation of Double.MinValue from ElevationAt is treated as
                                 ' no result, and no point is made.
                                 If Elv > Double.MinValue Then
                                    Dim SurPnts As New List(Of SurveyPoint)
                                    Dim SurPnt As New SurveyPoint
                                    SurPnt.Point = "<Auto>"
                                    SurPnt.Northing = PR2.Value.Y
                                    SurPnt.Easting = PR2.Value.X
                                    SurPnt.Elevation = Elv
                                    SurPnts.Add(SurPnt)
                                    ' Points.Add returns the points it created. Fewer than were
                                    ' passed means the point was not made, so an error is shown
                                    ' and Continue Do goes straight to the next pick.
                                    If Points.Add(SurPnts, True, "").Count < SurPnts.Count Then
                                       SupExtEditor.EchoString(SupExtEditor.ActEdt(), "DS> Error Creating Point !!!", True)
                                       Continue Do
                                    End If
                                 End If
                                 Exit For
                              End If
                           Next
                        Else
                           ExitLoop = True
                        End If
                     Loop
                  Case "MERGE"
                     If FaceList.Count > 1 Then
                        Dim ToRemove As New List(Of ObjectId)
                        Dim DidIt As New List(Of ObjectId)
                        For Each FcId As ObjectId In FaceList
                           If Not ToRemove.Contains(FcId) Then
                              If Not DidIt.Contains(FcId) Then
                                 Dim Face As Face = FcId.GetObject(OpenMode.ForWrite)
                                 Dim Verts As List(Of Point3d) = SupExtFace.UniquePoints(Face)
                                 If Verts.Count = 3 Then
                                    For Each FcId2 As ObjectId In FaceList
                                       If Not FcId2.Equals(FcId) Then
                                          If Not ToRemove.Contains(FcId2) Then
                                             If Not DidIt.Contains(FcId2) Then
                                                Dim Face2 As Face = FcId2.GetObject(OpenMode.ForWrite)
                                                Dim Verts2 As List(Of Point3d) = SupExtFace.UniquePoints(Face2)
                                                If Verts2.Count = 3 Then
                                                   Dim Comm As List(Of Point3d) = SupExtPoint3d.Contains(Verts, Verts2)
                                                   If Comm.Count = 2 Then
                                                      Dim SumArea As Double = Math.Abs(SupExtPoint3d.Area(Verts)) + Math.Abs(SupExtPoint3d.Area(Verts2))
                                                      Verts2.Remove(Comm(0)) : Verts2.Remove(Comm(1))
                                                      Dim QadLst As New List(Of Point3d)
                                                      For N As Integer = 1 To 3
                                                         QadLst = New List(Of Point3d)(Verts.ToArray())
                                                         QadLst.Insert(N, Verts2(0))
                                                         If GenDouble.FuzzEqual(Math.Abs(SupExtPoint3d.Area(QadLst)), SumArea, 0.0001) Then
                                                            SupExtTransform.SetPoints(Face.ObjectId, QadLst, 1.0)
                                                            Face.ColorIndex = 1
                                                            DidIt.Add(FcId) : ToRemove.Add(FcId2)
                                                         End If
                                                      Next
                                                   End If
                                                End If
                                             End If
                                          End If
                                       End If
                                    Next
                                 End If
                              End If
                           End If
                        Next
                        SupExtDatabase.ObjectErase(SupExtDatabase.ActDbs(), ToRemove)
                     Else
                        SupExtEditor.EchoString(SupExtEditor.ActEdt(), "DS> Merge requires two or more selected faces !!!", True)
                     End If
                  Case "NORMALS"
                     Dim PO2 As New PromptDoubleOptions(vbCrLf & "DS> Vector Scale:")
                     PO2.DefaultValue = 1.0
                     Dim PR2 As PromptDoubleResult = SupExtEditor.ActEdt.GetDouble(PO2)
                     If PR2.Status = PromptStatus.OK Then
                        For Each ObjId As ObjectId In FaceList
                           Dim Face As Face = ObjId.GetObject(OpenMode.ForRead)
                           ' Only faces that SupExtFace.IsTriangle accepts get a normal line.
                           If SupExtFace.IsTriangle(Face) Then
                              Using Ln As New Line
                                 Ln.SetDatabaseDefaults()
                                 Dim Vect As Vector3d = SupExtFace.Normal(Face)
                                 Vect = Vect.MultiplyBy(PR2.Value)
                                 ' The line starts at the face centroid and ends at the centroid
                                 ' plus the normal times the scale, so a scale of 2 draws the
                                 ' normal vector at twice its length.
                                 Ln.StartPoint = SupExtFace.Centroid(Face) : Ln.EndPoint = Ln.StartPoint.Add(Vect)
                                 Btbr.AppendEntity(Ln)
                                 T.AddNewlyCreatedDBObject(Ln, True)
                              End Using
                           End If
                        Next
                     End If
                  Case "OFFSETS"
                     Dim PO2 As New PromptDoubleOptions(vbCrLf & "DS> Offset Distance:")
                     PO2.DefaultValue = 1.0
                     Dim PR2 As PromptDoubleResult = SupExtEditor.ActEdt.GetDouble(PO2)
                     If PR2.Status = PromptStatus.OK Then
                        For Each ObjId As ObjectId In FaceList
                           Dim Face As Face = ObjId.GetObject(OpenMode.ForRead)
                           If SupExtFace.IsTriangle(Face) Then
                              ' Each triangle is cloned, put on the current layer with color
                              ' ByLayer (256), and moved along its own normal by the normal times
                              ' the distance; the original face stays as it is.
                              Using FaceA As Face = Face.Clone()
                                 FaceA.LayerId = SupExtDatabase.ActDbs.Clayer : FaceA.ColorIndex = 256
                                 Dim Vect As Vector3d = SupExtFace.Normal(Face)
                                 Vect = Vect.MultiplyBy(PR2.Value)
                                 FaceA.TransformBy(Matrix3d.Displacement(Vect))
                                 Btbr.AppendEntity(FaceA)
                                 T.AddNewlyCreatedDBObject(FaceA, True)
                              End Using
                           End If
                        Next
                     End If
                  Case "POINT"
                     Dim PO2 As New PromptPointOptions(vbLf & "DS> New Point:")
                     Dim PR2 As PromptPointResult = SupExtEditor.ActEdt.GetPoint(PO2)
                     If PR2.Status = PromptStatus.OK Then
                        ' Rad comes from SupExtEditor.GetRadius around the picked point, and no
                        ' face is changed unless it is above zero.
                        Dim Rad As Double = SupExtEditor.GetRadius(SupExtEditor.ActEdt(), PR2.Value)
                        If Rad > 0.0 Then
                           For Each ObjId As ObjectId In FaceList
                              Dim Face As Face = ObjId.GetObject(OpenMode.ForWrite)
                              For N As Integer = 0 To 3
                                 ' Every vertex of every selected face that lies within Rad of the
                                 ' pick is moved onto the picked point, so faces that shared a
                                 ' corner near it end up sharing the new point.
                                 If SupExtMath.Distance(Face.GetVertexAt(N), PR2.Value, False) <= Rad Then
                                    Face.SetVertexAt(N, PR2.Value)
                                 End If
                              Next
                           Next
                        End If
                     End If
                  Case "RESTORE"
                     Dim RestCnt As Integer = 0
                     Dim SegList As New List(Of Segment)
                     ' AllPnts keeps each line end once with its full elevation. It is the source
                     ' for restoring Z after the regions are built in plan.
                     Dim AllPnts As New List(Of Point3d)
                     For Each ObjId As ObjectId In FaceList
                        Dim Line As Line = ObjId.GetObject(OpenMode.ForRead)
                        SupExtPoint3d.CheckAdd(AllPnts, Line.StartPoint)
                        SupExtPoint3d.CheckAdd(AllPnts, Line.EndPoint)
                        Dim Seg As New Segment(Line.StartPoint, Line.EndPoint)
                        If Seg.Length2D > 0.0 Then
                           ' Zero-length lines are dropped, and repeated segments are kept only
                           ' once.
                           If Not SegmentList.Contains(SegList, Seg.BegPnt, Seg.EndPnt) Then SegList.Add(Seg)
                        End If
                     Next
                     Dim LnCol As New DBObjectCollection
                     For Each Seg As Segment In SegList
                        ' The loop lines are copied to Z 0 so that Region.CreateFromCurves sees
                        ' them in one plane. The copies are disposed in the Finally block.
                        Dim Pnt1 As New Point3d(Seg.BegPnt.X, Seg.BegPnt.Y, 0.0)
                        Dim Pnt2 As New Point3d(Seg.EndPnt.X, Seg.EndPnt.Y, 0.0)
                        LnCol.Add(New Line(Pnt1, Pnt2))
                     Next
                     Try
                        Dim Rgns As DBObjectCollection = Region.CreateFromCurves(LnCol)
                        For Each Rgn As Region In Rgns
                           If Not Rgn Is Nothing Then
                              Dim Plns As DBObjectCollection = SupExtRegion.ToPolylines(Rgn)
                              ' A region is rebuilt only when it converts to a single polyline of
                              ' three or four vertices, that is, a triangle or a quadrilateral.
                              If Plns.Count = 1 Then
                                 Using Plin As Polyline = Plns(0)
                                    If DotNetSupp.GenInteger.Between(Plin.NumberOfVertices, 3, 4) Then
                                       Dim Pnts As New List(Of Point3d)
                                       For N As Integer = 0 To Plin.NumberOfVertices - 1
                                          Dim Ept As Point2d = Plin.GetPoint2dAt(N)
                                          For M As Integer = 0 To AllPnts.Count - 1
                                             ' Each plan vertex is matched to a line end whose X
                                             ' and Y agree when rounded to four decimals, and that
                                             ' end's 3D point is used. This brings back the
                                             ' elevation lost when the lines were flattened: a
                                             ' vertex at (100.00004, 50.0) matches a stored end at
                                             ' (100.0, 50.0, 12.3).
                                             If DotNetSupp.GenDouble.RoundTo(AllPnts(M).X, 4) = DotNetSupp.GenDouble.RoundTo(Ept.X, 4) Then
                                                If DotNetSupp.GenDouble.RoundTo(AllPnts(M).Y, 4) = DotNetSupp.GenDouble.RoundTo(Ept.Y, 4) Then
                                                   Pnts.Add(AllPnts(M)) : Exit For
                                                End If
                                             End If
                                          Next
                                       Next
                                       ' A triangle repeats its first point as the fourth vertex,
                                       ' since a face always takes four.
                                       If Pnts.Count = 3 Then Pnts.Add(Pnts(0))
                                       If Pnts.Count = 4 Then
                                          ' A face is created only if every vertex found a
                                          ' matching line end.
                                          Dim Face As New Face : Face.SetDatabaseDefaults()
                                          For N As Integer = 0 To 3
                                             Face.SetVertexAt(N, Pnts(N))
                                          Next
                                          Btbr.AppendEntity(Face)
                                          T.AddNewlyCreatedDBObject(Face, True)
                                       End If
                                       RestCnt += 1
                                    End If
                                 End Using
                              End If
                              Plns.Dispose()
                           End If
                           Rgn.Dispose()
                        Next
                        ' The source lines are erased only when DELOBJ is 1.
                        If Application.GetSystemVariable("DELOBJ") = 1 Then SupExtDatabase.ObjectErase(SupExtDatabase.ActDbs(), FaceList)
                        SupExtEditor.EchoString(SupExtEditor.ActEdt(), "DS> Restored (" & RestCnt & ") 3dFace Objects", True)
                     Catch ex As System.Exception
                        MsgBox("Error Building Region Collection", MsgBoxStyle.Exclamation, "3dFace Reconstruct")
                     Finally
                        For Each Ln As Line In LnCol : Ln.Dispose() : Next
                     End Try
                  Case "STATS"
                     Dim TinList As New List(Of Triangle)
                     For Each ObjId As ObjectId In FaceList
                        Dim Face As Face = ObjId.GetObject(OpenMode.ForRead)
                        ' A face whose distinct vertices number three is used as one triangle. Any
                        ' other face is split along the 0-2 diagonal into triangles 0-1-2 and
                        ' 0-2-3 before TriangleList.Statistics runs over them.
                        Dim FacePnts As List(Of Point3d) = SupExtFace.Points(Face)
                        Dim Verts As List(Of Point3d) = SupExtFace.UniquePoints(Face)
                        If Verts.Count = 3 Then
                           TinList.Add(New Triangle(Verts))
                        Else
                           TinList.Add(New Triangle(FacePnts(0), FacePnts(1), FacePnts(2), 0))
                           TinList.Add(New Triangle(FacePnts(0), FacePnts(2), FacePnts(3), 0))
                        End If
                     Next
                     Dim Stats As Dictionary(Of String, String) = TriangleList.Statistics(TinList)
                     ' The statistics are shown through a DataGridView that is filled from the
                     ' dictionary and passed to SupExtDataGrid.PromptOutput.
                     Using DG As New System.Windows.Forms.DataGridView
                        GenDataGrid.FillFromDictionary(DG, Stats)
                        SupExtDataGrid.PromptOutput(DG)
                     End Using
                  Case "SUBDIVIDE"
                     Dim PO2 As New PromptIntegerOptions(vbCrLf & "DS> Number of Divisions:")
                     ' Zero and negative counts are refused, so SubDivide always gets at least one
                     ' division.
                     PO2.AllowZero = False : PO2.AllowNegative = False : PO2.DefaultValue = 10
                     Dim PR2 As PromptIntegerResult = SupExtEditor.ActEdt.GetInteger(PO2)
                     If PR2.Status = PromptStatus.OK Then
                        For Each ObjId As ObjectId In FaceList
                           ' The new faces from SupExtFace.SubDivide are added to model space; the
                           ' source faces are left in place.
                           Dim NewFaces As List(Of Face) = SupExtFace.SubDivide(ObjId.GetObject(OpenMode.ForRead), PR2.Value)
                           For Each Face As Face In NewFaces
                              Face.SetDatabaseDefaults()
                              Btbr.AppendEntity(Face)
                              T.AddNewlyCreatedDBObject(Face, True)
                           Next
                        Next
                     End If
               End Select
               ' One commit covers whichever option ran, so all its changes are saved together.
               T.Commit()
            End Using
         End If
      End If
   End Sub
   ''' <summary>
   ''' Places contour labels through Surfaces.ConLabGenerate in one of three ways: at the ends of
   ''' picked curves, one at a time from two picked points, or at every contour crossing of a fence
   ''' line. The option chosen is stored in the registry under SurConLab.
   ''' </summary>
   Public Sub ContourLabels()
      SupExtEditor.SetCommandHelp(SupExtEditor.ActEdt(), "")
      Dim ContSet As String = "SurConLab"
      Dim PO As New PromptKeywordOptions(vbLf & "DS> Option ")
      PO.Keywords.Add("Ends") : PO.Keywords.Add("Individual") : PO.Keywords.Add("Multiple")
      PO.Keywords.Default = GenRegistry.RegGetValue("MapWorks", ContSet, "LstOpt", "Multiple")
      Dim PR As PromptResult = SupExtEditor.ActEdt.GetKeywords(PO)
      If PR.Status = PromptStatus.OK Then
         GenRegistry.RegPutValue("MapWorks", ContSet, "LstOpt", PR.StringResult)
         ' When MapDefault.DisFldOff is set, FIELDDISPLAY is turned off if it is on, and it is not
         ' set back.
         If MapDefault.DisFldOff Then
            If CInt(Application.GetSystemVariable("FIELDDISPLAY")) = 1 Then Application.SetSystemVariable("FIELDDISPLAY", 0)
         End If
         Select Case PR.StringResult
            Case "Ends"
               Dim TV As New List(Of TypedValue)
               TV.Add(New TypedValue(DxfCode.Start, "ARC,LINE,MLINE,POLYLINE,LWPOLYLINE,SPLINE"))
               Dim Filter As New SelectionFilter(TV.ToArray())
               Dim Res As PromptSelectionResult = SupExtEditor.ActEdt.GetSelection(Filter)
               If Res.Status = PromptStatus.OK Then
                  Using T As Transaction = SupExtDatabase.ActDbs.TransactionManager.StartTransaction
                     For Each ObjId As ObjectId In Res.Value.GetObjectIds
                        Dim Pnts As List(Of Point3d) = SupExtEntity.Points(ObjId.GetObject(OpenMode.ForRead), 0.0)
                        ' A curve needs at least two points for a direction to be measured.
                        If Pnts.Count >= 2 Then
                           ' First and last points that are equal within 1e-8 mean a closed curve,
                           ' which takes the Else branch.
                           If Not SupExtMath.PntEqual(Pnts(Pnts.Count - 1), Pnts(0), True, 0.00000001) Then
                              ' If the open ends are more than five TEXTSIZE apart, each end gets
                              ' its own label aligned with its end segment; with TEXTSIZE 2, for
                              ' example, the ends must be more than 10 apart. Closer ends get one
                              ' label halfway between them, aligned from the last point to the
                              ' first.
                              If SupExtMath.Distance(Pnts(Pnts.Count - 1), Pnts(0), False) > SupExtDatabase.ActDbs.Textsize * 5.0 Then
                                 Surfaces.ConLabGenerate(Pnts(0), SupExtMath.AngleMath(Pnts(0), Pnts(1)), 6)
                                 Surfaces.ConLabGenerate(Pnts(Pnts.Count - 1), SupExtMath.AngleMath(Pnts(Pnts.Count - 2), Pnts(Pnts.Count - 1)), 4)
                              Else
                                 Surfaces.ConLabGenerate(SupExtPoint3d.HalfWayTo(Pnts(Pnts.Count - 1), Pnts(0)), SupExtMath.AngleMath(Pnts(Pnts.Count - 1), Pnts(0)), 5)
                              End If
                           Else
                              If Pnts.Count > 3 Then
                                 ' A closed curve with more than three points gets one label at
                                 ' its start, aligned from the second point to the second-to-last
                                 ' point, a line that runs across the closing vertex.
                                 Surfaces.ConLabGenerate(Pnts(0), SupExtMath.AngleMath(Pnts(1), Pnts(Pnts.Count - 2)), 5)
                              End If
                           End If
                        End If
                     Next
                     T.Commit()
                  End Using
               End If
            Case "Individual"
               ' OSMODE is kept so it can be restored after the loop, and is then set to 513,
               ' which is Endpoint (1) plus Nearest (512).
               Dim OsnapMode As Integer = Application.GetSystemVariable("OSMODE")
               SupExtEditor.EchoString(SupExtEditor.ActEdt(), "DS> Osnap set to Nearest, EndPoint ...", True)
               Application.SetSystemVariable("OSMODE", 512 + 1)
               Do While 1
                  Dim PO2 As New PromptPointOptions(vbCrLf & "DS> Middle Point:") With {.AllowNone = True}
                  Dim PntRes1 As PromptPointResult = SupExtEditor.ActEdt.GetPoint(PO2)
                  ' Enter or cancel at either prompt leaves the loop.
                  If PntRes1.Status <> PromptStatus.OK Then Exit Do
                  Dim PO3 As New PromptPointOptions(vbCrLf & "DS> Alignment Point:") With {.AllowNone = True}
                  ' The second pick rubber-bands from the first; the label goes at the first
                  ' point, aligned toward the second.
                  PO3.UseBasePoint = True : PO3.BasePoint = PntRes1.Value
                  Dim PntRes2 As PromptPointResult = SupExtEditor.ActEdt.GetPoint(PO3)
                  If PntRes2.Status <> PromptStatus.OK Then Exit Do
                  ' Each label is committed in its own transaction, so labels already placed stay
                  ' if a later prompt is cancelled.
                  Using T As Transaction = SupExtDatabase.ActDbs.TransactionManager.StartTransaction
                     Surfaces.ConLabGenerate(PntRes1.Value, SupExtMath.AngleMath(PntRes1.Value, PntRes2.Value), 5)
                     T.Commit()
                  End Using
               Loop
               Application.SetSystemVariable("OSMODE", OsnapMode)
            Case "Multiple"
               Dim PO2 As New PromptPointOptions(vbCrLf & "DS> Beginning Point:")
               Dim PR2 As PromptPointResult = SupExtEditor.ActEdt.GetPoint(PO2)
               If PR2.Status = PromptStatus.OK Then
                  Dim PO3 As New PromptPointOptions(vbCrLf & "DS> Ending Point:")
                  PO3.UseBasePoint = True : PO3.BasePoint = PR2.Value
                  Dim PR3 As PromptPointResult = SupExtEditor.ActEdt.GetPoint(PO3)
                  If PR3.Status = PromptStatus.OK Then
                     ' The last interval is read from the registry and saved again after the
                     ' prompt.
                     Dim MinII As Double = GenRegistry.RegGetValue("MapWorks", "SurConLab", "UseInt", 10.0)
                     Dim PO4 As New PromptDoubleOptions(vbCrLf & "DS> Interval (0=All):") With {.AllowNone = True}
                     PO4.DefaultValue = MinII : Dim PR4 As PromptDoubleResult = SupExtEditor.ActEdt.GetDouble(PO4)
                     If PR4.Status <> PromptStatus.Cancel Then
                        GenRegistry.RegPutValue("MapWorks", "SurConLab", "UseInt", PR4.Value)
                        Using T As Transaction = SupExtDatabase.ActDbs.TransactionManager.StartTransaction
                           Dim Dict As New Dictionary(Of Point3d, ObjectId)
                           ' FencePoints returns the crossings of the fence line with linear
                           ' entities, keyed by the 3D crossing point.
                           Dict = SupExtEditor.FencePoints(SupExtEditor.ActEdt(), PR2.Value, PR3.Value, "ARC,LINE,MLINE,POLYLINE,LWPOLYLINE,SPLINE")
                           For Each KV As KeyValuePair(Of Point3d, ObjectId) In Dict
                              Dim DoIt As Boolean = True
                              ' With an interval above zero, only crossings whose elevation is a
                              ' whole multiple of it are labelled: with 10, a contour at 120 is
                              ' labelled and one at 125 is not. An interval of 0 labels every
                              ' crossing.
                              If PR4.Value > 0.0 Then DoIt = IIf(KV.Key.Z Mod PR4.Value = 0, True, False)
                              ' Every label is turned a quarter turn (π/2) from the fence
                              ' direction.
                              If DoIt = True Then Surfaces.ConLabGenerate(KV.Key, SupExtMath.AngleMath(PR2.Value, PR3.Value) + (Math.PI / 2), 5)
                           Next
                           T.Commit()
                        End Using
                     End If
                  End If
               End If
         End Select
      End If
   End Sub
   ''' <summary>
   ''' Draws cross lines between the surface on both sides of a stream centerline, at a fixed
   ''' spacing along it. The surface is activated for the intersection calls and deactivated
   ''' afterwards. The lines are added to model space in the transaction opened at the start.
   ''' </summary>
   Public Sub ValleyFill()
      SupExtEditor.SetCommandHelp(SupExtEditor.ActEdt(), "")
      Dim ValFilSet As String = "SurValFil"
      Using T As Transaction = SupExtDatabase.ActDbs.TransactionManager.StartTransaction
         Dim Btbr As BlockTableRecord = SupExtDatabase.ModelSpace(SupExtDatabase.ActDbs(), OpenMode.ForWrite)
         SupExtEditor.EchoString(SupExtEditor.ActEdt(), "DS> Select Ground Surface ...", True)
         Dim SurInfo As Surfaces.SurfaceInfo = Surfaces.EditorSelect
         If SurInfo.ValRes Then
            Dim PO As New PromptEntityOptions(vbLf & "DS> Select Stream Centerline:")
            PO.SetRejectMessage("DS> Invalid Object Selected !!!")
            ' Only 3D polylines can be picked, and the class-name check below accepts only
            ' AcDb3dPolyline.
            PO.AddAllowedClass(GetType(Polyline3d), True)
            Dim PR As PromptEntityResult = SupExtEditor.ActEdt.GetEntity(PO)
            If PR.Status = PromptStatus.OK Then
               Dim PO2 As New PromptDistanceOptions(vbCrLf & "DS> Distance Along Interval:")
               ' The spacing prompt defaults to the last value stored under SurValFil and refuses
               ' zero.
               PO2.DefaultValue = GenRegistry.RegGetValue("MapWorks", ValFilSet, "IntVal", 10.0)
               PO2.AllowNone = True
               PO2.AllowZero = False
               Dim PR2 As PromptDoubleResult = SupExtEditor.ActEdt.GetDistance(PO2)
               If PR2.Status = PromptStatus.OK Then
                  Dim Pgon As Curve = Nothing
                  GenRegistry.RegPutValue("MapWorks", ValFilSet, "IntVal", PR2.Value)
                  Dim Scls As String = PR.ObjectId.ObjectClass.Name
                  Select Case Scls
                     Case "AcDb3dPolyline" : Pgon = PR.ObjectId.GetObject(OpenMode.ForRead)
                  End Select
                  If Not Pgon Is Nothing Then
                     ' Stations are measured along a flattened copy, so the spacing is measured in
                     ' plan.
                     Dim Plin As Curve = SupExtCurve.Flattened(Pgon)
                     Dim Leng As Double = SupExtCurve.Length2D(Plin)
                     Surfaces.Activate(SurInfo.SurNam)
                     ' N steps from 0 by the interval up to the plan length: with a length of 35
                     ' and an interval of 10, the stations are 0, 10, 20 and 30.
                     For N As Double = 0.0 To Leng Step PR2.Value
                        Dim Pnt3 As Point3d = Plin.GetPointAtDist(N)
                        ' The plan point is mapped back to the closest point on the 3D centerline,
                        ' which carries the elevation used as the start of both cross rays.
                        Dim Pnt2 As Point3d = Pgon.GetClosestPointTo(Pnt3, False)
                        Dim Brng As Double = SupExtCurve.DirectionAtPoint(Plin, Pnt3, 0.01)
                        ' Adding 270 and 90 to the direction gives the two perpendiculars. Points
                        ' 1.0 away along them set the direction of each ray passed to
                        ' Surfaces.Intersection.
                        Dim Brng1 As Double = Brng + 270.0
                        Dim Brng2 As Double = Brng + 90.0
                        Dim Edge1 As Point3d = SupExtPoint3d.PointPolar(Pnt2, Brng1, 1.0)
                        Dim Edge2 As Point3d = SupExtPoint3d.PointPolar(Pnt2, Brng2, 1.0)
                        Dim P1 As Point3d = Surfaces.Intersection(SurInfo.SurNam, Pnt2, Edge1)
                        Dim P2 As Point3d = Surfaces.Intersection(SurInfo.SurNam, Pnt2, Edge2)
                        ' A line is drawn only when both intersections have an elevation above
                        ' zero.
                        If P1.Z > 0.0 AndAlso P2.Z > 0.0 Then SupExtBlockRec.AddLine(Btbr, P1, P2)
                     Next
                     Surfaces.Deactivate()
                  End If
               End If
            End If
         End If
         T.Commit()
      End Using
   End Sub
   ''' <summary>
   ''' Traces the outline of a TIN surface by uniting all its triangles with Clipper in integer
   ''' space, then adds each resulting loop to model space as a closed polyline. Nothing is
   ''' committed when no surface is selected.
   ''' </summary>
   Public Sub DrawBoundary()
      Using Trans As Transaction = SupExtDatabase.ActDbs.TransactionManager.StartTransaction
         Dim Btbr As BlockTableRecord = SupExtDatabase.ModelSpace(SupExtDatabase.ActDbs(), OpenMode.ForWrite)
         SupExtEditor.EchoString(SupExtEditor.ActEdt(), "DS> Select Surface ...", True)
         Dim SurInfo As Surfaces.SurfaceInfo = Surfaces.EditorSelect
         If SurInfo.ValRes Then
            Dim Tin As New TinSurface(SurInfo.KeyNam)
            ' Clipper works on integers, so coordinates are multiplied by 10000 and rounded, which
            ' keeps four decimals: X = 1234.56789 becomes 12345679 and comes back as 1234.5679.
            Dim Scale As Double = 10000.0
            Dim Tins As List(Of Triangle) = Tin.GetTrianglesBasic
            Dim Aclip As New ClipperLib.Clipper(0)
            For Each Tri As Triangle In Tins
               Dim Pnts As New List(Of ClipperLib.IntPoint)
               Pnts.Add(New ClipperLib.IntPoint(CLng(Tri.PointA.X * Scale), CLng(Tri.PointA.Y * Scale)))
               Pnts.Add(New ClipperLib.IntPoint(CLng(Tri.PointB.X * Scale), CLng(Tri.PointB.Y * Scale)))
               Pnts.Add(New ClipperLib.IntPoint(CLng(Tri.PointC.X * Scale), CLng(Tri.PointC.Y * Scale)))
               ' Each triangle is added as a closed subject path; the union of all of them is the
               ' covered area.
               Aclip.AddPath(Pnts, ClipperLib.PolyType.ptSubject, True)
            Next
            Dim Solut As New List(Of List(Of ClipperLib.IntPoint))
            ' The union's result loops are returned in Solut only when Execute reports success.
            If Aclip.Execute(ClipperLib.ClipType.ctUnion, Solut, ClipperLib.PolyFillType.pftEvenOdd) Then
               If Solut.Count > 0 Then
                  For Each PntCol As List(Of ClipperLib.IntPoint) In Solut
                     Dim Pnts As New List(Of Point3d)
                     Dim Plin As New Polyline
                     For N As Integer = 0 To PntCol.Count - 1
                        ' Each result vertex is divided by the same scale to return to drawing
                        ' units.
                        Plin.AddVertexAt(N, New Point2d((PntCol(N).X / Scale), (PntCol(N).Y / Scale)), 0.0, 0.0, 0.0)
                     Next
                     Plin.Closed = True
                     ' Polylines whose Area is below zero are disposed instead of being added; the
                     ' rest get database defaults and go to model space.
                     If Plin.Area >= 0.0 Then
                        Plin.SetDatabaseDefaults()
                        Btbr.AppendEntity(Plin) : Trans.AddNewlyCreatedDBObject(Plin, True)
                     Else : Plin.Dispose()
                     End If
                  Next
               End If
            End If
            Aclip = Nothing
            Trans.Commit()
         End If
      End Using
   End Sub
#End Region
   ''' <summary>
   ''' Converts drawn cross sections into plan 3D polylines along a horizontal alignment. Tag places
   ''' station-and-elevation MText on each section, and Breaks numbers the break points with text.
   ''' Process reads both, together with the section polylines, to build 3D polylines: one per
   ''' section and one per break label. Interval sets the station step that Tag adds between
   ''' sections.
   ''' </summary>
   Public Sub SectToPlan()
      SupExtEditor.SetCommandHelp(SupExtEditor.ActEdt(), "")
      ' Because it is Static, DefInterval keeps its value between runs of the command in the
      ' session, starting at 100.
      Static DefInterval As Double = 100.0
      SupExtEditor.EchoString(SupExtEditor.ActEdt(), "DS> Current Interval (" & DefInterval.ToString("0.00") & ")", True)
      Dim PO As New PromptKeywordOptions(vbCrLf & "DS> Option ")
      PO.Keywords.Add("Breaks") : PO.Keywords.Add("Interval") : PO.Keywords.Add("Process") : PO.Keywords.Add("Tag")
      PO.Keywords.Default = GenRegistry.RegGetValue("MapWorks", "SurCnvSec", "KeyOpt", "Tag")
      Dim PR As PromptResult = SupExtEditor.ActEdt.GetKeywords(PO)
      If PR.Status = PromptStatus.OK Then
         GenRegistry.RegPutValue("MapWorks", "SurCnvSec", "KeyOpt", PR.StringResult)
         Select Case PR.StringResult.ToUpper()
            Case "BREAKS"
               Dim PO2 As New PromptStringOptions(vbCrLf & "DS> Break ID String:")
               PO2.DefaultValue = GenRegistry.RegGetValue("MapWorks", "SurCnvSec", "IdsOpt", "EP#") : Dim PR2 As PromptResult = SupExtEditor.ActEdt.GetString(PO2)
               If PR2.Status = PromptStatus.OK Then
                  GenRegistry.RegPutValue("MapWorks", "SurCnvSec", "IdsOpt", PR2.StringResult)
                  Dim OsnapMode As Integer = Application.GetSystemVariable("OSMODE")
                  SupExtEditor.EchoString(SupExtEditor.ActEdt(), "DS> Osnap set to EndPoint ...", True)
                  ' Object snap is forced to Endpoint (1) so break points fall exactly on polyline
                  ' vertices, which Process later matches by exact 2D position.
                  Application.SetSystemVariable("OSMODE", 1)
                  Dim Marker As Integer = 1
                  Do While 1
                     Dim PO3 As New PromptPointOptions(vbCrLf & "DS> Break Point:") With {.AllowNone = True}
                     Dim PR3 As PromptPointResult = SupExtEditor.ActEdt.GetPoint(PO3)
                     If PR3.Status <> PromptStatus.OK Then Exit Do
                     ' Every # in the ID string becomes the running number, so EP# gives EP1, EP2
                     ' and EP3 for successive picks.
                     Dim Txt As String = PR2.StringResult : Txt = Txt.Replace("#", Marker.ToString())
                     Using T As Transaction = SupExtDatabase.ActDbs.TransactionManager.StartTransaction
                        Dim Btbr As BlockTableRecord = SupExtDatabase.ModelSpace(SupExtDatabase.ActDbs(), OpenMode.ForWrite)
                        ' The break text is a quarter of TEXTSIZE high and is centered on the
                        ' picked point through its alignment point.
                        Dim DT As New DBText : DT.SetDatabaseDefaults() : DT.TextString = Txt : DT.Height = SupExtDatabase.ActDbs.Textsize * 0.25
                        DT.HorizontalMode = Teigha.DatabaseServices.TextHorizontalMode.TextCenter : DT.VerticalMode = Teigha.DatabaseServices.TextVerticalMode.TextVerticalMid : DT.AlignmentPoint = PR3.Value
                        Btbr.AppendEntity(DT) : T.AddNewlyCreatedDBObject(DT, True)
                        T.Commit()
                     End Using
                     Marker += 1
                  Loop
                  Application.SetSystemVariable("OSMODE", OsnapMode)
               End If
            Case "INTERVAL"
               Dim PO2 As New PromptDoubleOptions(vbCrLf & "DS> Interval Value:") : PO2.DefaultValue = DefInterval
               Dim PR2 As PromptDoubleResult = SupExtEditor.ActEdt.GetDouble(PO2)
               ' The new interval lasts for the session only, through the Static variable.
               If PR2.Status = PromptStatus.OK Then DefInterval = PR2.Value
            Case "PROCESS"
               Dim AlignInfo As Alignments.AlignInfo = Alignments.SelectAlignment
               If AlignInfo.HorOid.IsValid Then
                  SupExtEditor.ActEdt.WriteMessage(vbLf & "DS> Select Section Polylines, Break & Tag Annotation  ...")
                  Dim TV As New List(Of TypedValue)
                  ' One selection gathers all three kinds: TEXT (break labels), MTEXT (station
                  ' tags) and lightweight polylines (sections).
                  TV.Add(New TypedValue(DxfCode.Start, "LWPOLYLINE,MTEXT,TEXT"))
                  Dim Filter As New SelectionFilter(TV.ToArray())
                  Dim Res As PromptSelectionResult = SupExtEditor.ActEdt.GetSelection(Filter)
                  If Res.Status = PromptStatus.OK Then
                     Dim PO2 As New PromptDoubleOptions(vbCrLf & "DS> Exaggeration:") : PO2.DefaultValue = 1.0 : Dim PR2 As PromptDoubleResult = SupExtEditor.ActEdt.GetDouble(PO2)
                     If PR2.Status = PromptStatus.OK Then
                        Using T As Transaction = SupExtDatabase.ActDbs.TransactionManager.StartTransaction
                           Dim Btbr As BlockTableRecord = SupExtDatabase.ModelSpace(SupExtDatabase.ActDbs(), OpenMode.ForWrite)
                           Dim Sellist As New List(Of ObjectId)
                           Dim StnList As New Dictionary(Of String, ObjectId)
                           Dim TagList As New Dictionary(Of Point2d, String)
                           Dim BrkList As New Dictionary(Of Point3d, Point2d)
                           Dim ElvList As New Dictionary(Of String, SortedDictionary(Of Double, Point3d))
                           For Each ObjId As ObjectId In Res.Value.GetObjectIds
                              Dim Obj As Entity = ObjId.GetObject(OpenMode.ForRead)
                              If TypeOf Obj Is DBText Then
                                 Dim DBT As DBText = Obj
                                 ' Break labels are keyed by their 2D alignment point. The first
                                 ' label seen for each text string sets the layer and starts that
                                 ' string's station list.
                                 TagList.Add(SupExtPoint3d.To2D(DBT.AlignmentPoint), DBT.TextString)
                                 If Not ElvList.ContainsKey(DBT.TextString) Then
                                    StnList.Add(DBT.TextString, DBT.LayerId)
                                    ElvList.Add(DBT.TextString, New SortedDictionary(Of Double, Point3d))
                                 End If
                              ElseIf TypeOf Obj Is Teigha.DatabaseServices.MText Then
                                 Dim DBT As Teigha.DatabaseServices.MText = Obj
                                 ' Each tag's text is split at carriage returns into station and
                                 ' elevation, matching the two paragraphs written by Tag.
                                 Dim Strs As New List(Of String)(DBT.Text.Split(vbCr))
                                 Dim Rch As Double = GenStrings.ToDouble(Strs(0))
                                 Dim Elv As Double = GenStrings.ToDouble(Strs(1))
                                 Dim Pnt3 As New Point3d(DBT.Location.X, DBT.Location.Y, Elv)
                                 ' BrkList maps each tag's location to its (station, elevation)
                                 ' pair.
                                 BrkList.Add(DBT.Location, New Point2d(Rch, Elv))
                              Else : Sellist.Add(ObjId)
                              End If
                           Next
                           If BrkList.Count > 0 Then
                              ' Each section polyline is given the tag nearest to the center of
                              ' its extents. That tag supplies its station CChng, its elevation
                              ' EChng and the reference point Cpnt.
                              For Each ObjId As ObjectId In Sellist
                                 Dim Plin As Polyline = ObjId.GetObject(OpenMode.ForRead)
                                 Dim PMid As Point3d = SupExtExtents3d.Center(Plin.GeometricExtents)
                                 Dim FndPnt As New List(Of Point2d)
                                 Dim CChng As Double = 0.0
                                 Dim EChng As Double = 0.0
                                 Dim Cpnt As New Point3d : Dim RefDist As Double = Double.MaxValue
                                 For Each KeyV As KeyValuePair(Of Point3d, Point2d) In BrkList
                                    Dim Dist As Double = SupExtMath.Distance(PMid, KeyV.Key, False)
                                    If Dist < RefDist Then CChng = KeyV.Value.X : EChng = KeyV.Value.Y : Cpnt = KeyV.Key : RefDist = Dist
                                 Next
                                 Dim PntList As New List(Of Point3d)
                                 For N As Integer = 0 To Plin.NumberOfVertices - 1
                                    Dim Sta As Double
                                    Dim Offs As Double
                                    Dim Pn As Point2d = Plin.GetPoint2dAt(N)
                                    ' Vertex values are measured from the tag point. The X
                                    ' difference is the offset, and the Y difference times the
                                    ' exaggeration value is added to the tag elevation. With the
                                    ' tag at (500, 200) and elevation 101.0, a vertex at (503,
                                    ' 202.5) and a factor of 1, DeltaC = 3 and the elevation is
                                    ' 103.5.
                                    Dim DeltaC As Double = Pn.X - Cpnt.X
                                    Dim DeltaE As Double = (Pn.Y - Cpnt.Y) * PR2.Value : Dim Elvn As Double = EChng + DeltaE
                                    ' Alignments.PointLocation turns the station and offset into
                                    ' the two plan values written as the vertex's X and Y.
                                    ' Vertices it rejects are left out of the 3D polyline.
                                    If Alignments.PointLocation(AlignInfo.HorOid, CChng, DeltaC, Sta, Offs) Then
                                       PntList.Add(New Point3d(Offs, Sta, Elvn))
                                       ' A vertex goes into a break polyline only when its 2D
                                       ' position equals a break label's alignment point exactly.
                                       If TagList.ContainsKey(Pn) Then
                                          Dim StaNum As String = TagList(Pn)
                                          Dim StaLst As SortedDictionary(Of Double, Point3d) = ElvList(StaNum)
                                          ' Each break string keeps at most one point per section
                                          ' station, the first one found, and the SortedDictionary
                                          ' orders these points by station.
                                          If Not StaLst.ContainsKey(CChng) Then StaLst.Add(CChng, New Point3d(Offs, Sta, Elvn))
                                          ElvList(StaNum) = StaLst
                                       End If
                                    End If
                                 Next
                                 ' The 3D polyline takes properties such as layer and color from
                                 ' its source section.
                                 Using Plin3d As New Polyline3d(Poly3dType.SimplePoly, SupExtPntCollection.ToCollection(PntList), False)
                                    Plin3d.SetDatabaseDefaults() : Plin3d.SetPropertiesFrom(Plin)
                                    Btbr.AppendEntity(Plin3d) : T.AddNewlyCreatedDBObject(Plin3d, True)
                                 End Using
                              Next
                              ' For each break string, one open 3D polyline joins its points in
                              ' station order and is put on that string's layer.
                              For Each KeyV As KeyValuePair(Of String, SortedDictionary(Of Double, Point3d)) In ElvList
                                 Dim UsePnts As New List(Of Point3d)
                                 For Each KeyV2 As KeyValuePair(Of Double, Point3d) In KeyV.Value : UsePnts.Add(KeyV2.Value) : Next
                                 Using Plin3d As New Polyline3d(Poly3dType.SimplePoly, SupExtPntCollection.ToCollection(UsePnts), False)
                                    Plin3d.SetDatabaseDefaults() : Plin3d.LayerId = StnList(KeyV.Key)
                                    Btbr.AppendEntity(Plin3d) : T.AddNewlyCreatedDBObject(Plin3d, True)
                                 End Using
                              Next
                           Else : SupExtEditor.EchoString(SupExtEditor.ActEdt(), "DS> Error: No Tag Mtext Objects Selected !!!", True)
                           End If
                           T.Commit()
                        End Using
                     End If
                  End If
               End If
            Case "TAG"
               Dim CurStn As Double
               Dim CurElv As Double
               ' Tags are placed until a prompt returns anything other than OK.
               Do While 1
                  Dim PO2 As New PromptPointOptions(vbCrLf & "DS> Mark Point:")
                  Dim PR2 As PromptPointResult = SupExtEditor.ActEdt.GetPoint(PO2)
                  If PR2.Status <> PromptStatus.OK Then Exit Do
                  Dim PO3 As New PromptDoubleOptions(vbCrLf & "DS> Station Value:") : PO3.DefaultValue = CurStn
                  ' The station and elevation prompts default to values carried over from the
                  ' previous tag.
                  PO3.UseDefaultValue = True
                  Dim PR3 As PromptDoubleResult = SupExtEditor.ActEdt.GetDouble(PO3)
                  If PR3.Status <> PromptStatus.OK Then Exit Do
                  Dim PO4 As New PromptDoubleOptions(vbCrLf & "DS> Elevation Value:") : PO4.DefaultValue = CurElv
                  PO4.UseDefaultValue = True
                  Dim PR4 As PromptDoubleResult = SupExtEditor.ActEdt.GetDouble(PO4)
                  If PR4.Status <> PromptStatus.OK Then Exit Do
                  Using T As Transaction = SupExtDatabase.ActDbs.TransactionManager.StartTransaction
                     Dim Btbr As BlockTableRecord = SupExtDatabase.ModelSpace(SupExtDatabase.ActDbs(), OpenMode.ForWrite)
                     Dim Mtx As New Teigha.DatabaseServices.MText : Mtx.SetDatabaseDefaults()
                     ' The \P code is the MText paragraph break, so the station and the elevation
                     ' sit on two lines.
                     Mtx.Contents = PR3.Value.ToString() & "\P" & PR4.Value.ToString()
                     Mtx.Attachment = Teigha.DatabaseServices.AttachmentPoint.MiddleCenter : Mtx.Location = PR2.Value
                     Mtx.Width = 0.0
                     Btbr.AppendEntity(Mtx)
                     T.AddNewlyCreatedDBObject(Mtx, True)
                     T.Commit()
                  End Using
                  ' The next default station is this one plus DefInterval, so 1200 with an
                  ' interval of 100 suggests 1300; the elevation default stays the same.
                  CurElv = PR4.Value : CurStn = PR3.Value + DefInterval
               Loop
         End Select
      End If
   End Sub
   ''' <summary>
   ''' Imports the surface files chosen in a multi-select dialog, passing each one to the grid or
   ''' TIN importer according to its extension and echoing the time taken per file.
   ''' </summary>
   Public Sub Import()
      SupExtEditor.SetCommandHelp(SupExtEditor.ActEdt(), "")
      Using OD As New System.Windows.Forms.OpenFileDialog
         OD.Title = "Select Surface Files"
         OD.Filter = GenSystem.ExtFilters(ComSurFileIO.SurImpFmtList())
         OD.Multiselect = True
         If OD.ShowDialog() = System.Windows.Forms.DialogResult.OK Then
            Dim GrdExts As String = GenSystem.ExtString(GridSupport.GrdImportFilters()).ToUpper()
            Dim TinExts As String = GenSystem.ExtString(TinSupport.TinImportFilters()).ToUpper()
            Using T As Transaction = SupExtDatabase.ActDbs.TransactionManager.StartTransaction
               For Each FilNam As String In OD.FileNames
                  Dim Start As DateTime = Now()
                  Dim BasNam As String = System.IO.Path.GetFileNameWithoutExtension(FilNam)
                  SupExtEditor.EchoString(SupExtEditor.ActEdt(), "DS> Importing File [" & BasNam & "] ... ", False) : GenSystem.DoEvents()
                  Dim Ext As String = System.IO.Path.GetExtension(FilNam).ToUpper()
                  ' The extension is tested as a substring of the grid filter extensions first,
                  ' then of the TIN ones. A file matching neither is skipped but still gets its
                  ' timing message.
                  If GrdExts.Contains(Ext) Then
                     Surfaces.ImportGrid(FilNam, BasNam, "")
                  ElseIf TinExts.Contains(Ext) Then
                     Surfaces.ImportTin(FilNam, BasNam, "")
                  End If
                  SupExtEditor.EchoString(SupExtEditor.ActEdt(), "DS> Importing File [" & BasNam & "] ... " & Now().Subtract(Start).TotalSeconds.ToString("0.0000 Seconds"), True) : GenSystem.DoEvents()
               Next
               T.Commit()
            End Using
         End If
      End Using
   End Sub
   ''' <summary>
   ''' Builds a new TIN surface from the points of any selected entities. Optionally, each point's
   ''' elevation is replaced by a value derived from how many other points lie near it. The TIN is
   ''' named with a date-time key, and the Density settings are saved in the registry under
   ''' SurQuiMak.
   ''' </summary>
   Public Sub QuickMake()
      SupExtEditor.SetCommandHelp(SupExtEditor.ActEdt(), "")
      Dim QuiMakStr As String = "SurQuiMak"
      Dim TV As New List(Of TypedValue)
      SupExtEditor.EchoString(SupExtEditor.ActEdt(), "DS> Select Surface Objects ...", True)
      TV.Add(New TypedValue(DxfCode.Start, "*"))
      Dim Filter As New SelectionFilter(TV.ToArray())
      Dim Res As PromptSelectionResult = SupExtEditor.ActEdt.GetSelection(Filter)
      ' A cancelled selection leaves Res.Value as Nothing, which ends the command.
      If Not Res.Value Is Nothing Then
         Dim PO As New PromptKeywordOptions(vbLf & "DS> Option:")
         PO.Keywords.Add("Density") : PO.Keywords.Add("Standard") : PO.Keywords.Default = GenRegistry.RegGetValue("MapWorks", QuiMakStr, "PriOpt", "Standard")
         Dim PR As PromptResult = SupExtEditor.ActEdt.GetKeywords(PO)
         If PR.Status = PromptStatus.OK Then
            Dim SurPnts As New List(Of Point3d)
            GenRegistry.RegPutValue("MapWorks", QuiMakStr, "PriOpt", PR.StringResult)
            Using T As Transaction = SupExtDatabase.ActDbs.TransactionManager.StartTransaction
               Dim Btbr As BlockTableRecord = SupExtDatabase.ModelSpace(SupExtDatabase.ActDbs(), OpenMode.ForWrite)
               Dim Start As DateTime = Now() : SupExtEditor.EchoString(SupExtEditor.ActEdt(), "DS> Collecting Points ... ", False) : GenSystem.DoEvents()
               For Each ObjId As ObjectId In Res.Value.GetObjectIds
                  Dim Pnts As List(Of Point3d) = SupExtEntity.Points(ObjId.GetObject(OpenMode.ForRead), 0.0)
                  SurPnts.AddRange(Pnts.ToArray())
               Next
               SupExtEditor.EchoString(SupExtEditor.ActEdt(), "DS> Collecting Points ... " & Now().Subtract(Start).TotalSeconds.ToString("0.0000 Seconds"), True) : GenSystem.DoEvents()
               If PR.StringResult = "Density" Then
                  Dim PO2 As New PromptDistanceOptions(vbCrLf & "DS> Search Radius:") : PO2.DefaultValue = GenRegistry.RegGetValue("MapWorks", QuiMakStr, "DenRad", 10.0)
                  PO2.AllowNone = True
                  Dim PR2 As PromptDoubleResult = SupExtEditor.ActEdt.GetDistance(PO2)
                  If PR2.Status = PromptStatus.OK Then
                     Dim PO3 As New PromptKeywordOptions(vbLf & "DS> Elev Factor:")
                     PO3.Keywords.Add("Add") : PO3.Keywords.Add("Subtract") : PO3.Keywords.Add("Multiply") : PO3.Keywords.Add("Divide") : PO3.Keywords.Add("None")
                     PO3.Keywords.Default = GenRegistry.RegGetValue("MapWorks", QuiMakStr, "DenOpt", "None")
                     PO3.AllowNone = True
                     Dim PR3 As PromptResult = SupExtEditor.ActEdt.GetKeywords(PO3)
                     If PR3.Status = PromptStatus.OK Then
                        Start = Now() : Dim SurPnts2 As New List(Of Point3d)
                        SupExtEditor.EchoString(SupExtEditor.ActEdt(), "DS> Applying Density ... ", False) : GenSystem.DoEvents()
                        ' Every point is tested against every other point, so the work grows with
                        ' the square of the point count.
                        For Each Pnt As Point3d In SurPnts
                           Dim Cnt As Integer = 0
                           For Each Pnt2 As Point3d In SurPnts
                              ' Points equal to Pnt, including Pnt itself, are not counted.
                              If Not Pnt.Equals(Pnt2) Then
                                 If SupExtPoint3d.DistanceTo(Pnt, Pnt2, False) <= PR2.Value Then Cnt += 1
                              End If
                           Next
                           Dim Elv As Double = Pnt.Z
                           ' Cnt is the number of neighbours within the radius. With Z = 100 and
                           ' Cnt = 3, Add gives 103, Subtract 97, Multiply 300 and Divide 33.33,
                           ' while None replaces Z with 3. When Cnt is 0, Divide leaves Z
                           ' unchanged but Multiply makes it 0.
                           Select Case PR3.StringResult
                              Case "Add" : Elv += Cnt
                              Case "Subtract" : Elv -= Cnt
                              Case "Multiply" : Elv *= Cnt
                              Case "Divide" : If Cnt > 0 Then Elv /= Cnt
                              Case "None" : Elv = Cnt
                           End Select
                           SurPnts2.Add(New Point3d(Pnt.X, Pnt.Y, Elv))
                        Next
                        SurPnts = New List(Of Point3d)(SurPnts2.ToArray())
                        SupExtEditor.EchoString(SupExtEditor.ActEdt(), "DS> Applying Density ... " & Now().Subtract(Start).TotalSeconds.ToString("0.0000 Seconds"), True) : GenSystem.DoEvents()
                        GenRegistry.RegPutValue("MapWorks", QuiMakStr, "DenRad", PR2.Value) : GenRegistry.RegPutValue("MapWorks", QuiMakStr, "DenOpt", PR3.StringResult)
                        SurPnts2.Clear()
                     End If
                  End If
               End If
               ' Duplicate points are purged, and a TIN is built only from at least three points.
               SupExtPoint3d.PurgeDups(SurPnts, False)
               If SurPnts.Count > 2 Then
                  Dim Start2 As DateTime = Now() : Dim TinStr As String = GenDateTime.DateTimeKey(Nothing)
                  SupExtEditor.EchoString(SupExtEditor.ActEdt(), "DS> Creating TinSurface [" & TinStr & "] with (" & SurPnts.Count & ") Points ... ", False) : GenSystem.DoEvents()
                  Dim Tin As New TinSurface
                  ' The points are triangulated and saved under TinStr, and USERS4 is set to
                  ' Surfaces.
                  Tin.SetPoints(SurPnts) : Tin.Build(True) : Tin.SaveTin(TinStr) : Application.SetSystemVariable("USERS4", "Surfaces")
                  SupExtEditor.EchoString(SupExtEditor.ActEdt(), "DS> Creating TinSurface [" & TinStr & "] with (" & SurPnts.Count & ") Points ... " & Now().Subtract(Start2).TotalSeconds.ToString("0.000 Seconds"), True) : GenSystem.DoEvents()
               End If
               T.Commit()
            End Using
         End If
      End If
   End Sub
   ''' <summary>
   ''' Finds the level at which a depression in a surface would spill and draws the contours around
   ''' it. A low point is first found in a picked rectangle, or picked directly. Contours are then
   ''' scanned upward, first at the standard interval and then in 0.01 steps, to find the highest
   ''' closed contour still around the low point. The enclosing contours are added as red closed
   ''' polylines in a new group, and downhill arrows are drawn outward from the spill contour.
   ''' </summary>
   Public Sub SpillPoint()
      SupExtEditor.DrawClear(SupExtEditor.ActEdt())
      SupExtEditor.SetCommandHelp(SupExtEditor.ActEdt(), "")
      Dim ValRes As Boolean = False
      Dim SurKey As String = "SurPndSpl"
      Dim Grup As String = GenDateTime.DateTimeKey(Nothing)
      ' The interval, projection distance, densify spacing and report flag come from the registry
      ' under SurPndSpl and are saved again when changed by keyword.
      Dim Intv As Double = GenRegistry.RegGetValue("MapWorks", SurKey, "ConInt", 0.5)
      Dim PrjD As Double = GenRegistry.RegGetValue("MapWorks", SurKey, "PrjDis", 5.0)
      Dim Ptns As Double = GenRegistry.RegGetValue("MapWorks", SurKey, "DenVal", 0.0)
      Dim Repn As Boolean = GenRegistry.RegGetValue("MapWorks", SurKey, "ShoRep", False)
      ' The prompt repeats after a keyword or after Enter. A picked first corner, whether or not
      ' processing follows, or a cancel ends the loop.
      Do While ValRes = False
         SupExtEditor.EchoString(SupExtEditor.ActEdt(), String.Format("DS> Interval:{0}, Project:{1}, Densify:{2}, Report:{3}", Intv.ToString("0.0"), PrjD.ToString("0.0"), Ptns.ToString("0.0"), Repn), True)
         SupExtEditor.EchoString(SupExtEditor.ActEdt(), "DS> Define Rectangle Enclosing Potential Low Point ...", True)
         Dim PO As New PromptPointOptions(vbCrLf & "DS> First Corner:")
         PO.Keywords.Add("Densify") : PO.Keywords.Add("Interval") : PO.Keywords.Add("Project") : PO.Keywords.Add("Report") : PO.AllowNone = True
         Dim PR As PromptPointResult = SupExtEditor.ActEdt.GetPoint(PO)
         If PR.Status = PromptStatus.OK Then
            Dim PO2 As New PromptCornerOptions(vbCrLf & "DS> Other Corner:", PR.Value)
            Dim PR2 As PromptPointResult = SupExtEditor.ActEdt.GetCorner(PO2)
            If PR2.Status = PromptStatus.OK Then
               Dim DefRec As New Extents3d : DefRec.AddPoint(PR.Value) : DefRec.AddPoint(PR2.Value)
               Using T As Transaction = SupExtDatabase.ActDbs.TransactionManager.StartTransaction
                  Dim SurInfo As Surfaces.SurfaceInfo = Surfaces.EditorSelect
                  If SurInfo.ValRes Then
                     ' Item 0 of HighLow, applied to the surface points inside the rectangle, is
                     ' taken as the low point and marked with a temporary triangle.
                     Dim LowPnt As Point3d = SupExtPoint3d.HighLow(Surfaces.GetPoints(SurInfo.SurNam, DefRec))(0)
                     SupExtEditor.DrawTriangle(SupExtEditor.ActEdt(), LowPnt, 4)
                     SupExtEditor.EchoString(SupExtEditor.ActEdt(), "DS> Lowest Point (" & SupExtPoint3d.ToStringXYZ(LowPnt, "0.00") & ") Shown ...", True)
                     ' Enter keeps the low point shown; a picked point is used instead, with its
                     ' elevation read from the surface.
                     Dim PO3 As New PromptPointOptions(vbLf & "DS> Depression Center (Enter to Use Point Shown):") : PO3.AllowNone = True : Dim PR3 As PromptPointResult = SupExtEditor.ActEdt.GetPoint(PO3)
                     If PR3.Status = PromptStatus.OK Or PR3.Status = PromptStatus.None Then
                        If PR3.Status = PromptStatus.OK Then
                           Dim Elv As Double = Surfaces.ElevAtPoint(PR3.Value, SurInfo.SurNam) : LowPnt = New Point3d(PR3.Value.X, PR3.Value.Y, Elv)
                           SupExtEditor.EchoString(SupExtEditor.ActEdt(), vbLf & "DS> Picked Point Elevation:" & Elv.ToString("0.00"), True)
                        End If
                        Dim StartTime As DateTime = Now()
                        Dim NonConts As New List(Of List(Of Point3d))
                        Dim ValConts As New List(Of List(Of Point3d))
                        Dim ValPnts As New List(Of Point3d)
                        ' A tiny four-point ring, 0.01 around the low point, seeds ValConts, so
                        ' the result always holds at least this marker.
                        ValPnts.Add(SupExtPoint3d.North(LowPnt, 0.01)) : ValPnts.Add(SupExtPoint3d.East(LowPnt, 0.01)) : ValPnts.Add(SupExtPoint3d.South(LowPnt, 0.01)) : ValPnts.Add(SupExtPoint3d.West(LowPnt, 0.01))
                        ValConts.Add(ValPnts)
                        Dim LowElev As Double = Double.MinValue : Dim SurExt As Extents3d = Surfaces.Extents(SurInfo.SurNam) : Dim MinElv As Double = SurExt.MinPoint.Z : Dim MaxElv As Double = SurExt.MaxPoint.Z
                        ' Scanning starts at the low point's elevation, rounded to the interval by
                        ' GenDouble.RoundBy.
                        Dim CurElev As Double = GenDouble.RoundBy(LowPnt.Z, Intv)
                        For N As Double = CurElev To MaxElv Step Intv
                           SupExtEditor.EchoString(SupExtEditor.ActEdt(), "DS> Primary Evaluation:" & N.ToString("0.00"), False)
                           Dim ConLst As List(Of List(Of Point3d)) = Surfaces.Contours(SurInfo.SurNam, N)
                           If ConLst.Count > 0 Then
                              For Each Plin As List(Of Point3d) In ConLst
                                 Dim Stored As Boolean = False
                                 If SupExtPoint3d.IsClosed(Plin) Then
                                    ' Each closed contour around the low point is kept, and
                                    ' LowElev becomes its level; every other contour goes to
                                    ' NonConts for the later check.
                                    If SupExtPoint3d.Encloses(Plin, LowPnt) Then ValConts.Add(Plin) : LowElev = N : Stored = True
                                 End If
                                 If Stored = False Then NonConts.Add(Plin)
                              Next
                           Else
                              ' A level with no contours above the starting one ends the primary
                              ' scan.
                              If N > CurElev Then Exit For
                           End If
                        Next
                        SupExtEditor.EchoString(SupExtEditor.ActEdt(), "DS> Primary Evaluation Complete", True)
                        Dim LowValid As New List(Of Point3d)
                        ' The scan climbs in 0.01 steps from just above the last enclosing level,
                        ' so with LowElev 102.5 it tries 102.51, 102.52 and so on. Each closed
                        ' contour still around the low point replaces LowValid and raises LowElev.
                        ' The first level with no contours at all stops the scan.
                        For N As Double = LowElev + 0.01 To MaxElv Step 0.01
                           SupExtEditor.EchoString(SupExtEditor.ActEdt(), "DS> Secondary Evaluation: " & N.ToString("0.00"), False)
                           Dim SecLoop As Boolean = False
                           Dim ConLst As List(Of List(Of Point3d)) = Surfaces.Contours(SurInfo.SurNam, N)
                           If ConLst.Count > 0 Then
                              For Each Plin As List(Of Point3d) In ConLst
                                 If SupExtPoint3d.IsClosed(Plin) Then
                                    If SupExtPoint3d.Encloses(Plin, LowPnt) Then LowValid = New List(Of Point3d)(Plin.ToArray()) : LowElev = N
                                 End If
                              Next
                           Else : SecLoop = True
                           End If
                           If SecLoop = True Then Exit For
                        Next
                        SupExtEditor.EchoString(SupExtEditor.ActEdt(), "DS> Secondary Evaluation Complete", True)
                        ' When a spill contour was found, the closed contours from the primary
                        ' scan that lie inside it are added, followed by the spill contour itself.
                        If LowValid.Count > 0 Then
                           For Each Pol As List(Of Point3d) In NonConts
                              If SupExtPoint3d.IsClosed(Pol) Then
                                 If SupExtPoint3d.Encloses(LowValid, Pol) Then ValConts.Add(Pol)
                              End If
                           Next
                           ValConts.Add(LowValid)
                        End If
                        If ValConts.Count > 0 Then
                           Dim OidList As New List(Of ObjectId)
                           For Each SpillPath As List(Of Point3d) In ValConts
                              ' Each path is closed and turned clockwise before it is added as a
                              ' red closed polyline, and the new object ids are collected for the
                              ' group.
                              SpillPath = SupExtPoint3d.Closed(SpillPath, False, 0.00000001)
                              If Not SupExtPoint3d.Clockwise(SpillPath) Then SpillPath.Reverse()
                              Dim Plin As Polyline = SupExtBlockRec.AddPolylineX(SupExtEditor.ActSpc(), SpillPath, Nothing)
                              Plin.Closed = True : OidList.Add(Plin.ObjectId) : Plin.ColorIndex = 1
                              ' Only paths whose first point lies at LowElev, the spill level, get
                              ' the outward flow check.
                              If SpillPath(0).Z.Equals(LowElev) Then
                                 Dim DoIT As Boolean = IIf(SupExtPoint3d.Clockwise(SpillPath), False, True)
                                 ' A densify value other than 0 adds points along the path before
                                 ' projecting.
                                 If Ptns.Equals(0.0) = False Then SpillPath = SupExtPoint3d.Densified(SpillPath, Ptns)
                                 ' Bisectors gives a segment from each path vertex reaching PrjD
                                 ' outward. Segment ends that fall inside the path are ignored,
                                 ' and the others take their elevation from the surface.
                                 Dim Segs As List(Of Segment) = SupExtPoint3d.Bisectors(SpillPath, PrjD, DoIT)
                                 Dim PnBx As Extents3d = SupExtPoint3d.Extents(SpillPath)
                                 For Each Seg As Segment In Segs
                                    If SupExtMath.PntInPoly(Seg.EndPnt, PnBx, SpillPath, False) = False Then
                                       Dim Elv As Double = Surfaces.ElevAtPoint(Seg.EndPnt, SurInfo.SurNam) : SupExtPoint3d.SetElevAbsolute(Seg.EndPnt, Elv)
                                       ' Only segments that fall away from the contour, with a
                                       ' negative slope, are drawn with an arrow, showing where
                                       ' water would leave the depression.
                                       If Seg.Slope < 0.0 Then
                                          SupExtEditor.DrawLine(SupExtEditor.ActEdt(), Seg.BegPnt, Seg.EndPnt, 7)
                                          SupExtEditor.DrawArrow(SupExtEditor.ActEdt(), Seg.EndPnt, SupExtMath.Azimuth(Seg.BegPnt, Seg.EndPnt), 2)
                                       End If
                                    End If
                                 Next
                              End If
                           Next
                           Dim GroupDict As DBDictionary = SupExtDatabase.ActDbs.GroupDictionaryId.GetObject(OpenMode.ForWrite)
                           ' The new group is stored in the group dictionary under DSCG_ plus the
                           ' key made at the start; the same key is echoed and passed to the
                           ' report dialog.
                           Using Group As New Group("Added: " & DateTime.Now.ToString(), True) : GroupDict.SetAt("DSCG_" & Grup, Group) : T.AddNewlyCreatedDBObject(Group, True)
                              SupExtGroup.AddObjectIds(Group, OidList.ToArray()) : End Using
                           SupExtEditor.EchoString(SupExtEditor.ActEdt(), vbLf & "DS> PolyContour Group: " & Grup, True)
                           SupExtEditor.EchoString(SupExtEditor.ActEdt(), vbLf & "DS> Final Elevation: " & LowElev.ToString("0.00"), True)
                        End If
                        SupExtEditor.EchoString(SupExtEditor.ActEdt(), "DS> Total Processing Time ... " & Now().Subtract(StartTime).TotalSeconds.ToString("0.0000 Seconds"), True) : GenSystem.DoEvents()
                     End If
                  Else : SupExtEditor.EchoString(SupExtEditor.ActEdt(), "DS> Error Selecting Surface !!!", True)
                  End If
                  T.Commit()
               End Using
            End If
            ValRes = True
         ElseIf PR.Status = PromptStatus.Keyword Then
            Select Case PR.StringResult
               Case "Densify"
                  Dim PO2 As New PromptDoubleOptions(vbCrLf & "DS> Densify Final Contour:")
                  PO2.AllowZero = True : PO2.AllowNone = True : PO2.DefaultValue = Ptns : Dim PR2 As PromptDoubleResult = SupExtEditor.ActEdt.GetDouble(PO2)
                  If PR2.Status = PromptStatus.OK Then Ptns = PR2.Value : GenRegistry.RegPutValue("MapWorks", SurKey, "DenVal", Ptns)
               Case "Interval"
                  Dim PO2 As New PromptDoubleOptions(vbCrLf & "DS> Standard Contour Interval:")
                  PO2.AllowZero = False : PO2.AllowNone = True : PO2.DefaultValue = Intv : Dim PR2 As PromptDoubleResult = SupExtEditor.ActEdt.GetDouble(PO2)
                  If PR2.Status = PromptStatus.OK Then Intv = PR2.Value : GenRegistry.RegPutValue("MapWorks", SurKey, "ConInt", Intv)
               Case "Project"
                  Dim PO2 As New PromptDoubleOptions(vbCrLf & "DS> Spillway Project Distance:")
                  PO2.AllowZero = True : PO2.AllowNone = True : PO2.DefaultValue = PrjD : Dim PR2 As PromptDoubleResult = SupExtEditor.ActEdt.GetDouble(PO2)
                  If PR2.Status = PromptStatus.OK Then PrjD = PR2.Value : GenRegistry.RegPutValue("MapWorks", SurKey, "PrjDis", PrjD)
               ' Report toggles on each use instead of prompting.
               Case "Report" : Repn = Not Repn : GenRegistry.RegPutValue("MapWorks", SurKey, "ShoRep", Repn)
            End Select
         ElseIf PR.Status = PromptStatus.Cancel Then
            ValRes = True
         End If
      Loop
      ' Regenerating the display clears the temporary markers, lines and arrows drawn during
      ' processing.
      SupExtEditor.ActEdt.Regen()
      If Repn = True Then
         ' With Report on, a PlcVolumes dialog opens for the group created above.
         Using PV As New PlcVolumes : PV.UseGrp = Grup : PV.ShowDialog() : End Using
      End If
   End Sub
   ''' <summary>
   ''' Samples a TIN surface into a grid file over a window, which is picked with snap forced to the
   ''' grid interval. Every TIN triangle is applied to a new GridSurface covering the window, and
   ''' the grid is written in the format chosen by the save dialog's filter.
   ''' </summary>
   Public Sub TinToGrid()
      SupExtEditor.SetCommandHelp(SupExtEditor.ActEdt(), "")
      Dim TinGrdSet As String = "SurTinGrd"
      Using T As Transaction = SupExtDatabase.ActDbs.TransactionManager.StartTransaction
         Dim SurInfo As Surfaces.SurfaceInfo = Surfaces.EditorSelect
         If SurInfo.ValRes Then
            ' Only surfaces whose type is TIN are converted; any other type ends the command
            ' without a message.
            If SurInfo.SurTyp = "TIN" Then
               Dim PO2 As New PromptDoubleOptions(vbCrLf & "DS> Grid Interval: ") : PO2.DefaultValue = GenRegistry.RegGetValue("MapWorks", TinGrdSet, "GrdInt", 5.0)
               PO2.AllowZero = False : PO2.AllowNegative = False
               Dim PR2 As PromptDoubleResult = SupExtEditor.ActEdt.GetDouble(PO2)
               If PR2.Status = PromptStatus.OK Then
                  GenRegistry.RegPutValue("MapWorks", TinGrdSet, "GrdInt", PR2.Value)
                  Dim SnpMde As Short = Application.GetSystemVariable("SNAPMODE")
                  Dim SnpOld As Point2d = Application.GetSystemVariable("SNAPUNIT")
                  ' Snap is turned on with both snap units equal to the interval, so the window
                  ' corners land on the grid spacing. The old mode and unit are put back after the
                  ' prompts.
                  Application.SetSystemVariable("SNAPMODE", CShort(1)) : Application.SetSystemVariable("SNAPUNIT", New Point2d(PR2.Value, PR2.Value))
                  If SnpMde = 0 Then SupExtEditor.EchoString(SupExtEditor.ActEdt(), "DS> SnapMode Temporarily Turned On ...", True)
                  Dim PO3 As New PromptPointOptions(vbCrLf & "DS> First Corner:")
                  Dim PR3 As PromptPointResult = SupExtEditor.ActEdt.GetPoint(PO3)
                  If PR3.Status = PromptStatus.OK Then
                     Dim PO4 As New PromptCornerOptions(vbCrLf & "DS> Other Corner:", PR3.Value)
                     Dim PR4 As PromptPointResult = SupExtEditor.ActEdt.GetCorner(PO4)
                     If PR4.Status = PromptStatus.OK Then
                        Using SD As New System.Windows.Forms.SaveFileDialog
                           SD.Filter = GenSystem.ExtFilters(GridSupport.GrdExportFilters()) : SD.Title = "Select Text File"
                           If SD.ShowDialog() = System.Windows.Forms.DialogResult.OK Then
                              Dim TextFile As String = SD.FileName
                              Dim Ext3d As New Extents3d : Ext3d.AddPoint(PR3.Value) : Ext3d.AddPoint(PR4.Value)
                              Dim Start As DateTime = Now
                              SupExtEditor.EchoString(SupExtEditor.ActEdt(), "DS> Creating GridSurface File ... ", False) : GenSystem.DoEvents()
                              Surfaces.Activate(SurInfo.SurNam)
                              Dim TinTrigs As List(Of Triangle) = Surfaces.GetTriangles(SurInfo.SurNam)
                              Dim NewGrid As New GridSurface(GenDateTime.DateTimeKey(Nothing), Ext3d, PR2.Value)
                              For Each Trig As Triangle In TinTrigs
                                 ' Each triangle is applied to the grid, so the grid elevations
                                 ' come only from the TIN.
                                 NewGrid.ApplyTriangle(Trig.PointA, Trig.PointB, Trig.PointC)
                              Next
                              ' The filter string selected in the save dialog picks the output
                              ' format.
                              Dim OutFo As Integer = GridSupport.GrdOutputOption(GenForms.FilterString(SD))
                              NewGrid.IsValid = True : NewGrid.EchoOutput = False
                              NewGrid.SaveFile(TextFile, OutFo) : NewGrid = Nothing
                              Surfaces.Deactivate()
                              SupExtEditor.EchoString(SupExtEditor.ActEdt(), "DS> Creating GridSurface File ... " & Now().Subtract(Start).TotalSeconds.ToString("0.000 Seconds"), True) : GenSystem.DoEvents()
                           End If
                        End Using
                     End If
                  End If
                  Application.SetSystemVariable("SNAPUNIT", SnpOld) : Application.SetSystemVariable("SNAPMODE", SnpMde)
               End If
            End If
         End If
         T.Commit()
      End Using
   End Sub
   ''' <summary>
   ''' Measures the gap between two TIN surfaces along the normal of each triangle of the first
   ''' surface. Each measured gap is drawn as a red temporary line, and the average, minimum and
   ''' maximum are reported.
   ''' </summary>
   Public Sub AverageOffset()
      SupExtEditor.SetCommandHelp(SupExtEditor.ActEdt(), "")
      Using T As Transaction = SupExtDatabase.ActDbs.TransactionManager.StartTransaction
         SupExtEditor.EchoString(SupExtEditor.ActEdt(), "DS> Select Primary Surface ...", True) : Dim SI1 As Surfaces.SurfaceInfo = Surfaces.EditorSelect
         If SI1.ValRes = True Then
            SupExtEditor.EchoString(SupExtEditor.ActEdt(), "DS> Select Secondary Surface ...", True) : Dim SI2 As Surfaces.SurfaceInfo = Surfaces.EditorSelect
            If SI2.ValRes Then
               Dim KyNam1 As String = Surfaces.KeyName(SI1.SurNam)
               Dim KyNam2 As String = Surfaces.KeyName(SI2.SurNam)
               Dim PnTin As New TinSurface(KyNam1)
               Dim NlTin As New TinSurface(KyNam2)
               If Not PnTin Is Nothing Then
                  If Not NlTin Is Nothing Then
                     Dim Start As DateTime = Now : Dim Davg As New List(Of Double)
                     SupExtEditor.EchoString(SupExtEditor.ActEdt(), "DS> Obtaining Triangles ... ", False) : DotNetSupp.GenSystem.DoEvents()
                     Dim PnTrgs As List(Of Triangle) = PnTin.GetTrianglesBasic : Dim NlTrgs As List(Of Triangle) = NlTin.GetTrianglesBasic
                     SupExtEditor.EchoString(SupExtEditor.ActEdt(), "DS> Obtaining Triangles ... " & Now().Subtract(Start).TotalSeconds.ToString("0.0000 Seconds"), True) : DotNetSupp.GenSystem.DoEvents()
                     For Each PTrg As Triangle In PnTrgs
                        ' A ray starts at the point given by PTrg(-1) and runs one normal length
                        ' along the triangle's normal; NlTin.Intersection gives the second
                        ' surface's point along it.
                        Dim PStn As Point3d = PTrg(-1)
                        Dim PPnt As Point3d = PStn.Add(PTrg.Normal)
                        Dim NInt As Point3d = NlTin.Intersection(PStn, PPnt)
                        ' The second surface's triangle under the start point is looked up; -1
                        ' means there is none, and the triangle is skipped.
                        Dim TdFil As Integer = TriangleList.FindTriangleAt(NlTrgs, PStn)
                        If TdFil > -1 Then
                           Dim PointNL As Point3d = NlTrgs(TdFil).Intersect(PStn, NInt)
                           ' Only intersections that SupExtPoint3d.IsValid accepts are drawn and
                           ' added to the distances.
                           If SupExtPoint3d.IsValid(PointNL) Then
                              SupExtEditor.DrawLine(SupExtEditor.ActEdt(), PStn, PointNL, 1)
                              Davg.Add(SupExtMath.Distance(PStn, PointNL, True))
                           End If
                        End If
                     Next
                     ' The statistics are printed only when at least one distance was measured.
                     If Davg.Count > 0 Then
                        SupExtEditor.EchoString(SupExtEditor.ActEdt(), "Average: " & GenDouble.Average(Davg).ToString("0.000"), True)
                        SupExtEditor.EchoString(SupExtEditor.ActEdt(), "Minimum: " & GenDouble.Minimum(Davg).ToString("0.000"), True)
                        SupExtEditor.EchoString(SupExtEditor.ActEdt(), "Maximum: " & GenDouble.Maximum(Davg).ToString("0.000"), True)
                     End If
                     PnTin = Nothing : NlTin = Nothing
                  End If
               End If
            End If
         End If : T.Commit()
      End Using
   End Sub
   ''' <summary>
   ''' Splits a solid into two TIN surfaces at an elevation. Triangles of its surface that lie
   ''' wholly above form a -TOP surface and those wholly below form a -BOT surface, both named with
   ''' one date-time key.
   ''' </summary>
   Public Sub SplitSolid()
      SupExtEditor.SetCommandHelp(SupExtEditor.ActEdt(), "")
      Dim PO As New PromptEntityOptions(vbLf & "DS> Select Solid: ")
      PO.SetRejectMessage(vbLf & "DS> Selection Error !") : PO.AddAllowedClass(GetType(Solid3d), True)
      Dim PR As PromptEntityResult = SupExtEditor.ActEdt.GetEntity(PO)
      If PR.Status = PromptStatus.OK Then
         Dim Nam As String = GenDateTime.DateTimeKey(Nothing)
         Dim TopT As New List(Of Triangle)
         Dim BotT As New List(Of Triangle)
         Using T As Transaction = SupExtDatabase.ActDbs.TransactionManager.StartTransaction
            Dim Btbr As BlockTableRecord = SupExtDatabase.ModelSpace(SupExtDatabase.ActDbs(), OpenMode.ForWrite)
            Dim Sd As Solid3d = PR.ObjectId.GetObject(OpenMode.ForRead)
            ' The split elevation defaults to the middle elevation of the solid's extents.
            Dim PO2 As New PromptDoubleOptions(vbCrLf & "DS> Split Elevation: ") : PO2.DefaultValue = SupExtExtents3d.Center(Sd.GeometricExtents).Z
            Dim PR2 As PromptDoubleResult = SupExtEditor.ActEdt.GetDouble(PO2)
            If PR2.Status = PromptStatus.OK Then
               Dim Tris As List(Of Triangle) = SupExtSolid3d.ToTriangles(Sd)
               ' Fewer than three triangles leaves both lists empty, so no surface is made.
               If Tris.Count >= 3 Then
                  For Each Tr As Triangle In Tris
                     ' Triangles that touch or cross the split elevation go into neither list, so
                     ' both surfaces stop short of it.
                     If Tr.MinElev > PR2.Value Then
                        TopT.Add(Tr)
                     ElseIf Tr.MaxElev < PR2.Value Then
                        BotT.Add(Tr)
                     End If
                  Next
               End If
            End If
            If TopT.Count > 0 Then
               If Surfaces.QuickMakeTin(TopT, Nam & "-TOP") Then SupExtEditor.EchoString(SupExtEditor.ActEdt(), "DS> Top Surface [" & Nam & "-TOP] Created", True)
            End If
            If BotT.Count > 0 Then
               If Surfaces.QuickMakeTin(BotT, Nam & "-BOT") Then SupExtEditor.EchoString(SupExtEditor.ActEdt(), "DS> Bottom Surface [" & Nam & "-BOT] Created", True)
            End If
            T.Commit()
         End Using
      End If
   End Sub
#Region "Point Extract Utilities"
   ''' <summary>
   ''' Writes the points of any selected entities to a CSV, space-separated text or binary
   ''' mass-points file, chosen by the extension of the output name. Duplicates and the points
   ''' PurgeZero drops are removed first.
   ''' </summary>
   Public Sub ExportPts()
      SupExtEditor.SetCommandHelp(SupExtEditor.ActEdt(), "")
      SupExtEditor.EchoString(SupExtEditor.ActEdt(), "DS> Select Surface Objects ...", True)
      Dim Res As PromptSelectionResult = SupExtEditor.ActEdt.GetSelection()
      If Res.Status = PromptStatus.OK Then
         Using SD As New System.Windows.Forms.SaveFileDialog
            SD.Filter = "All Supported Formats|*.csv;*.txt;*.mpb|Comma Separated X,Y,Z File (*.csv)|*.csv|Mass Points Binary (*.mpb)|*.mpb|Space Separated X Y Z File (*.txt)|*.txt"
            SD.Title = "Specify Output File"
            ' The suggested file name is the drawing's full path with the extension changed to
            ' .csv.
            SD.FileName = System.IO.Path.ChangeExtension(SupExtEditor.DwgFull(SupExtEditor.ActEdt()), ".csv")
            If SD.ShowDialog() = System.Windows.Forms.DialogResult.OK Then
               Dim OutFile As String = SD.FileName
               Dim PntList As New List(Of Point3d)
               Using T As Transaction = SupExtDatabase.ActDbs.TransactionManager.StartTransaction
                  For Each ObjId As ObjectId In Res.Value.GetObjectIds
                     Dim Ent As Entity = ObjId.GetObject(OpenMode.ForRead)
                     PntList.AddRange(SupExtEntity.Points(Ent, -1.0))
                  Next
                  T.Commit()
               End Using
               SupExtPoint3d.PurgeDups(PntList, False)
               SupExtPoint3d.PurgeZero(PntList)
               Select Case System.IO.Path.GetExtension(OutFile.ToUpper())
                  Case ".MPB"
                     Dim DwgCode As Integer = CInt(Project.DwgCodeGet())
                     Dim PntCnt As Integer = PntList.Count
                     Dim Ext As Extents3d = SupExtPoint3d.Extents(PntList)
                     ' The binary layout is the five ASCII bytes MPB01, a 4-byte drawing code, a
                     ' 4-byte point count, six 8-byte doubles for the minimum and maximum corners,
                     ' then three doubles per point. For 100 points the file is 5 + 4 + 4 + 48 +
                     ' 2400 = 2461 bytes.
                     Using BW As New System.IO.BinaryWriter(System.IO.File.Open(OutFile, System.IO.FileMode.Create), System.Text.Encoding.ASCII)
                        BW.Write(System.Text.Encoding.ASCII.GetBytes("MPB01"))
                        BW.Write(DwgCode)
                        BW.Write(PntCnt)
                        BW.Write(Ext.MinPoint.X) : BW.Write(Ext.MinPoint.Y) : BW.Write(Ext.MinPoint.Z)
                        BW.Write(Ext.MaxPoint.X) : BW.Write(Ext.MaxPoint.Y) : BW.Write(Ext.MaxPoint.Z)
                        For Each Pnt As Point3d In PntList
                           BW.Write(Pnt.X) : BW.Write(Pnt.Y) : BW.Write(Pnt.Z)
                        Next
                        BW.Close()
                     End Using
                  Case ".CSV"
                     ' Each line holds X, Y and Z in that order, comma-separated here and
                     ' space-separated in the .TXT case.
                     Using SW As New System.IO.StreamWriter(OutFile, False, System.Text.Encoding.ASCII)
                        For Each Pnt As Point3d In PntList
                           SW.WriteLine("{0},{1},{2}", Pnt.X, Pnt.Y, Pnt.Z)
                        Next
                        SW.Close()
                     End Using
                  Case ".TXT"
                     Using SW As New System.IO.StreamWriter(OutFile, False, System.Text.Encoding.ASCII)
                        For Each Pnt As Point3d In PntList
                           SW.WriteLine("{0} {1} {2}", Pnt.X, Pnt.Y, Pnt.Z)
                        Next
                        SW.Close()
                     End Using
               End Select
               ' The count is echoed even when the extension matched none of the three cases and
               ' no file was written.
               SupExtEditor.EchoString(SupExtEditor.ActEdt(), "DS> Total of (" & PntList.Count.ToString() & ") Points Extracted", True)
            End If
         End Using
      End If
   End Sub
   ''' <summary>
   ''' Edits the elevations of a TIN surface's points, either for all points inside a closed object
   ''' at once or one tag at a time. Boundary sets or shifts the points inside the object's outline.
   ''' Tags places MText labels on the points in a window and lets each label be edited; the label
   ''' elevations are then written back and the labels erased. Changes are written only to surfaces
   ''' whose key starts with TIN[.
   ''' </summary>
   Public Sub PointEdit()
      SupExtEditor.SetCommandHelp(SupExtEditor.ActEdt(), "")
      Dim SurInfo As New Surfaces.SurfaceInfo
      Dim PntEdtStr As String = "SurPntEdt"
      Using T As Transaction = SupExtDatabase.ActDbs.TransactionManager.StartTransaction
         ' The surface is picked in a transaction of its own, and SurInfo is used after that
         ' transaction closes.
         SupExtEditor.EchoString(SupExtEditor.ActEdt(), "DS> Select Surface ...", True) : SurInfo = Surfaces.EditorSelect : T.Commit()
      End Using
      If SurInfo.ValRes Then
         Dim PO As New PromptKeywordOptions(vbCrLf & "DS> Method:")
         PO.Keywords.Add("Boundary") : PO.Keywords.Add("Tags") : PO.Keywords.Default = GenRegistry.RegGetValue("MapWorks", PntEdtStr, "MthOpt", "Boundary")
         Dim PR As PromptResult = SupExtEditor.ActEdt.GetKeywords(PO)
         If PR.Status = PromptStatus.OK Or PR.Status = PromptStatus.Keyword Then
            GenRegistry.RegPutValue("MapWorks", PntEdtStr, "MthOpt", PR.StringResult)
            Select Case PR.StringResult
               Case "Boundary"
                  Dim PO2 As New PromptEntityOptions(vbCrLf & "DS> Closed Object:")
                  Dim TV As New List(Of TypedValue)
                  TV.Add(New TypedValue(DxfCode.Start, "ARC,LINE,MLINE,POLYLINE,LWPOLYLINE,SPLINE"))
                  Dim PR2 As PromptEntityResult = SupExtEditor.ActEdt.GetEntity(PO2)
                  If PR2.Status = PromptStatus.OK Then
                     Dim PO3 As New PromptKeywordOptions(vbCrLf & "DS> Change:")
                     PO3.Keywords.Add("Absolute") : PO3.Keywords.Add("Relative") : PO3.Keywords.Default = GenRegistry.RegGetValue("MapWorks", PntEdtStr, "VerOpt", "Absolute")
                     Dim PR3 As PromptResult = SupExtEditor.ActEdt.GetKeywords(PO3)
                     If PR3.Status = PromptStatus.OK Or PR3.Status = PromptStatus.Keyword Then
                        Using T As Transaction = SupExtDatabase.ActDbs.TransactionManager.StartTransaction
                           ' ChangeMode 1 sets an absolute elevation, and -1 adds the value to
                           ' each point's elevation.
                           Dim ChangeMode As Integer = IIf(PR3.StringResult = "Absolute", 1, -1)
                           Dim Poid As ObjectId = PR2.ObjectId
                           Dim Obj As Entity = Poid.GetObject(OpenMode.ForRead)
                           ' The picked object's points form the polygon, and their extents are
                           ' passed along with it to the point-in-polygon test.
                           Dim Plist As List(Of Point3d) = SupExtEntity.Points(Obj, -1.0)
                           Dim Ext As Extents3d = SupExtPoint3d.Extents(Plist)
                           Dim PO4 As New PromptDoubleOptions(vbCrLf & "DS> " & PR3.StringResult & " Value:")
                           ' The value prompt defaults to the picked object's elevation.
                           PO4.DefaultValue = SupExtEntity.GetElevation(Obj) : Dim PR4 As PromptDoubleResult = SupExtEditor.ActEdt.GetDouble(PO4)
                           If PR4.Status = PromptStatus.OK Then
                              GenRegistry.RegPutValue("MapWorks", PntEdtStr, "VerOpt", PR3.StringResult)
                              Dim NewElev As Double = 0.0
                              Dim SurNam As String = Surfaces.KeyName(SurInfo.SurNam)
                              If SurNam.StartsWith("TIN[") Then
                                 Dim Tin As New TinSurface : Tin.LoadTin(SurNam, False)
                                 Dim TinPnts As List(Of Point3d) = Tin.Points
                                 For N As Integer = 0 To TinPnts.Count - 1
                                    Dim Pnt As Point3d = TinPnts(N)
                                    If SupExtMath.PntInPoly(Pnt, Ext, Plist, False) Then
                                       ' Absolute 150 gives every inside point Z = 150, while
                                       ' Relative 0.5 turns 101.2 into 101.7.
                                       NewElev = IIf(ChangeMode = 1, PR4.Value, Pnt.Z + PR4.Value)
                                       Pnt = New Point3d(Pnt.X, Pnt.Y, NewElev) : TinPnts(N) = Pnt
                                    End If
                                 Next
                                 ' The edited list is put back on the TIN, which is then saved.
                                 Tin.Points = TinPnts : Tin.SaveTin("") : Tin = Nothing
                              ElseIf SurNam.StartsWith("GRD[") Then
                                 Dim Grd As New GridSurface : Grd.LoadGrid(SurNam)
                              End If
                           End If
                           T.Commit()
                        End Using
                        SupExtEditor.ActEdt.Regen()
                     End If
                  End If
               Case "Tags"
                  Dim PO2 As New PromptPointOptions(vbCrLf & "DS> First Corner:")
                  Dim PR2 As PromptPointResult = SupExtEditor.ActEdt.GetPoint(PO2)
                  If PR2.Status = PromptStatus.OK Then
                     Dim PO3 As New PromptCornerOptions(vbCrLf & "DS> Other Corner:", PR2.Value)
                     Dim PR3 As PromptPointResult = SupExtEditor.ActEdt.GetCorner(PO3)
                     If PR3.Status = PromptStatus.OK Then
                        Dim Ext3d As New Extents3d : Ext3d.AddPoint(PR2.Value) : Ext3d.AddPoint(PR3.Value)
                        Dim PntList As New List(Of Point3d) : Dim OidList As New List(Of ObjectId)
                        ' LUPREC sets the decimals of the tag text: with 2 the format is F2, and
                        ' 101.236 shows as 101.24.
                        Dim DefDec As Integer = Application.GetSystemVariable("LUPREC")
                        ' The tags show the TIN's points inside the window, kept by their index in
                        ' the TIN so the edited elevations go back to them. As with Boundary, only
                        ' surfaces keyed "TIN[" are edited.
                        Dim Tin As New TinSurface : Dim PntDic As New Dictionary(Of Integer, Point3d)
                        Using T As Transaction = SupExtDatabase.ActDbs.TransactionManager.StartTransaction
                           Dim SurNam As String = Surfaces.KeyName(SurInfo.SurNam)
                           If SurNam.StartsWith("TIN[") Then
                              ' GetIndexed returns the TIN points inside the window, keyed by
                              ' their index, and PntList is filled in the dictionary's order.
                              Tin.LoadTin(SurNam, False) : PntDic = Tin.GetIndexed(Ext3d) : PntList.AddRange(PntDic.Values)
                           End If
                           T.Commit()
                        End Using
                        Using T As Transaction = SupExtDatabase.ActDbs.TransactionManager.StartTransaction
                           Dim Btbr As BlockTableRecord = SupExtDatabase.ModelSpace(SupExtDatabase.ActDbs(), OpenMode.ForWrite)
                           For Each Pnt As Point3d In PntList
                              ' Each tag is placed at its point with the elevation as its text,
                              ' and its id is added in the same order as PntList.
                              Using Mtx As New MText : Mtx.SetDatabaseDefaults() : Mtx.Location = Pnt : Mtx.Contents = Pnt.Z.ToString("F" & DefDec.ToString())
                                 Btbr.AppendEntity(Mtx) : T.AddNewlyCreatedDBObject(Mtx, True) : OidList.Add(Mtx.ObjectId) : End Using
                           Next
                           T.Commit()
                        End Using
                        Dim NoExit As Boolean = False
                        ' Tags are picked and edited until Enter or another non-OK status.
                        Do While NoExit = False
                           Dim PO4 As New PromptEntityOptions(vbLf & "DS> Select Tag:")
                           PO4.SetRejectMessage("DS> Selected Object Was Not Mtext !!!")
                           PO4.AddAllowedClass(GetType(Teigha.DatabaseServices.MText), True)
                           PO4.AllowNone = True
                           Dim PR4 As PromptEntityResult = SupExtEditor.ActEdt.GetEntity(PO4)
                           If PR4.Status = PromptStatus.OK Then
                              Using T As Transaction = SupExtDatabase.ActDbs.TransactionManager.StartTransaction
                                 Dim Poid As ObjectId = PR4.ObjectId
                                 Dim TxtE As Teigha.DatabaseServices.MText = Poid.GetObject(OpenMode.ForWrite)
                                 Dim PO5 As New PromptDoubleOptions(vbCrLf & "DS> New Elevation:") : PO5.DefaultValue = TxtE.Location.Z
                                 Dim PR5 As PromptDoubleResult = SupExtEditor.ActEdt.GetDouble(PO5)
                                 If PR5.Status = PromptStatus.OK Then
                                    TxtE.Contents = PR5.Value.ToString("F" & DefDec.ToString())
                                    ' The tag's Location Z holds the new elevation. The write-back
                                    ' below reads Location.Z, not the text, so a change made only
                                    ' to the text is not saved.
                                    With TxtE : SupExtPoint3d.SetElevAbsolute(.Location, PR5.Value) : End With
                                 End If
                                 T.Commit()
                              End Using
                           Else : NoExit = True
                           End If
                        Loop
                        Using T As Transaction = SupExtDatabase.ActDbs.TransactionManager.StartTransaction
                           ' Each tag's elevation goes back to its TIN point, and the TIN is saved.
                           If PntDic.Count > 0 Then
                              ' OidList, PntList and the dictionary keys share one order, so tag N
                              ' belongs to the TIN point with index IdxLst(N). Each point gets its
                              ' tag's Location Z, and PutIndexed returns the points to the TIN
                              ' before it is saved.
                              Dim IdxLst As New List(Of Integer)(PntDic.Keys)
                              For N As Integer = 0 To OidList.Count - 1
                                 Dim TxtE As Teigha.DatabaseServices.MText = OidList(N).GetObject(OpenMode.ForRead)
                                 Dim Pnt As Point3d = PntDic(IdxLst(N))
                                 PntDic(IdxLst(N)) = New Point3d(Pnt.X, Pnt.Y, TxtE.Location.Z)
                              Next
                              Tin.PutIndexed(PntDic) : Tin.SaveTin("")
                           End If
                           ' The tags exist only for editing and are erased in every case, whether
                           ' or not a TIN was loaded.
                           SupExtDatabase.ObjectErase(SupExtDatabase.ActDbs(), OidList)
                           T.Commit()
                        End Using
                        SupExtEditor.ActEdt.Regen()
                     End If
                  End If
            End Select
         End If
      End If
   End Sub
#End Region
End Module
