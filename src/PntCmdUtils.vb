#Region "Imports"

' IntelliCAD References
Imports Teigha.DatabaseServices
Imports Teigha.Geometry
Imports IntelliCAD.EditorInput

#End Region

Partial Public Module PntCmdUtils

#Region "Point Multiple Selection Processes"

  Public Sub Attribute()
    ' Set current command help
    SupExtEditor.SetCommandHelp(SupExtEditor.ActEdt, "")
    ' GetNestedEntity rather than GetEntity lets the user pick an attribute that sits inside a
    ' block reference; cancelling here leaves the command before any transaction starts.
    Dim entOpts As New PromptNestedEntityOptions(ControlChars.CrLf & "Select Attribute:")
    With entOpts
      Dim sltRes As PromptEntityResult = SupExtEditor.ActEdt.GetNestedEntity(entOpts)
      If sltRes.Status <> PromptStatus.OK Then Exit Sub
      Dim attRefOid As ObjectId = sltRes.ObjectId
      Using actTrans As Transaction = SupExtDatabase.ActDbs.TransactionManager.StartTransaction
        ' The picked entity is opened for write before its type is known, so any change made below
        ' happens in this transaction; a non-attribute pick falls through and nothing is changed.
        Dim attRef As Entity = CType(attRefOid.GetObject(OpenMode.ForWrite), Entity)
        If TypeOf attRef Is AttributeReference Then
          Dim attRefObj As AttributeReference = CType(attRef, AttributeReference)
          Dim kwdOpts As New PromptKeywordOptions(ControlChars.CrLf & "DS> Option:")
          With kwdOpts
            .Keywords.Add("Erase")
            .Keywords.Add("Flip")
            .Keywords.Add("Lock")
            .Keywords.Add("Position")
            .Keywords.Add("Rotation")
            .Keywords.Add("Text")
            .Keywords.Add("Unlock")
            .Keywords.Add("Width")
            .AllowNone = True
            ' The default option is read from the registry, with "Position" as the fallback the
            ' first time. The choice is written back below, so the next run defaults to the last
            ' option used.
            .Keywords.Default = CStr(DotNetSupp.GenRegistry.RegGetValue("MapWorks", "PntEdtAtt", "MthOpt", "Position"))
            Dim res As PromptResult = SupExtEditor.ActEdt.GetKeywords(kwdOpts)
            If res.Status = PromptStatus.OK Then
              DotNetSupp.GenRegistry.RegPutValue("MapWorks", "PntEdtAtt", "MthOpt", res.StringResult)
              Select Case res.StringResult
                Case "Erase"
                  attRefObj.Erase()
                Case "Flip"
                  ' Flip turns the attribute 180 degrees about the Z axis around the centre of its
                  ' geometric extents, so it reads upside down in the same place rather than
                  ' swinging around its insertion point.
                  attRefObj.TransformBy(Matrix3d.Rotation(Math.PI, New Vector3d(0, 0, 1), SupExtExtents3d.Center(attRefObj.GeometricExtents)))
                Case "Lock"
                  attRefObj.LockPositionInBlock = True
                Case "Position"
                  Dim posOpts As New PromptPointOptions(ControlChars.CrLf & "DS> New Point:")
                  With posOpts
                    .UseBasePoint = True
                    .BasePoint = attRefObj.Position
                    Dim pntRes As PromptPointResult = SupExtEditor.ActEdt.GetPoint(posOpts)
                    ' Exit Select leaves only the option block, so a cancelled point prompt still
                    ' reaches the commit with nothing changed.
                    If pntRes.Status <> PromptStatus.OK Then Exit Select
                    ' The displacement is the vector from the current position to the picked
                    ' point. For example, a position of (10,5) and a pick at (12,9) move the
                    ' attribute by (2,4).
                    attRefObj.TransformBy(Matrix3d.Displacement(attRefObj.Position.GetVectorTo(pntRes.Value)))
                  End With
                Case "Rotation"
                  Dim rotOpts As New PromptPointOptions(ControlChars.CrLf & "DS> Rotation Point:")
                  With rotOpts
                    .UseBasePoint = True
                    .BasePoint = attRefObj.Position
                    Dim pntRes As PromptPointResult = SupExtEditor.ActEdt.GetPoint(rotOpts)
                    If pntRes.Status <> PromptStatus.OK Then Exit Select
                    ' TransformBy rotates relative to the current state, so the existing Rotation
                    ' is subtracted from the target angle. For example, if the converted azimuth
                    ' gives 1.2 radians and Rotation is 0.2, the attribute turns by 1.0 and ends
                    ' at 1.2.
                    Dim ang As Double = DotNetSupp.GenMath.Azimuth2Math(SupExtMath.Azimuth(attRefObj.Position, pntRes.Value)) - attRefObj.Rotation
                    attRefObj.TransformBy(Matrix3d.Rotation(ang, New Vector3d(0, 0, 1), attRefObj.Position))
                  End With
                Case "Text"
                  ' The dialog rectangle is set from the editor window before the InputBox opens,
                  ' and the current text is offered as the default.
                  SupExtEditor.WindowsRect(SupExtEditor.ActEdt)
                  Dim txtStr As String = InputBox("Attribute Edit:", "Attribute String", attRefObj.TextString)
                  ' The text is replaced only when GenStrings.IsValid accepts the entered string;
                  ' otherwise the attribute keeps its text.
                  If Not DotNetSupp.GenStrings.IsValid(txtStr) Then Exit Select
                  attRefObj.TextString = txtStr
                Case "Unlock"
                  attRefObj.LockPositionInBlock = False
                Case "Width"
                  Dim widOpts As New PromptDoubleOptions(ControlChars.CrLf & "DS> Width Factor:")
                  With widOpts
                    ' The last width factor used is stored in the registry and offered as the
                    ' default, with 1.0 the first time.
                    .DefaultValue = CDbl(DotNetSupp.GenRegistry.RegGetValue("MapWorks", "PntEdtAtt", "WidVal", 1.0))
                    Dim dblRes As PromptDoubleResult = SupExtEditor.ActEdt.GetDouble(widOpts)
                    If dblRes.Status <> PromptStatus.OK Then Exit Select
                    DotNetSupp.GenRegistry.RegPutValue("MapWorks", "PntEdtAtt", "WidVal", dblRes.Value)
                    attRefObj.WidthFactor = dblRes.Value
                  End With
              End Select
            End If
          End With
        End If
        ' The commit runs on every path that reached the transaction, including a non-attribute
        ' pick or a cancelled option.
        actTrans.Commit()
      End Using
    End With
  End Sub

  Public Sub Average()
    ' Set current command help
    SupExtEditor.SetCommandHelp(SupExtEditor.ActEdt, "")
    Using actTrans As Transaction = SupExtDatabase.ActDbs.TransactionManager.StartTransaction
      SupExtEditor.EchoString(SupExtEditor.ActEdt, "DS> Select Points to Process ...", True)
      ' SelectPoints returns the survey points the user picked, and the Count > 0 test below also
      ' keeps the averages from dividing by zero.
      Dim pnts As List(Of SurveyPoint) = Points.SelectPoints("")
      If pnts.Count > 0 Then
        SupExtEditor.EchoString(SupExtEditor.ActEdt, "DS> Total of (" & pnts.Count.ToString & ") Points Selected.", True)

        'loop thru make note and average easting, nothing and elevations
        Dim cnt As Integer = pnts.Count
        Dim nth As Double = 0
        Dim est As Double = 0
        Dim ele As Double = 0
        For Each pnt As SurveyPoint In pnts
          nth = nth + pnt.Northing
          est = est + pnt.Easting
          ele = ele + pnt.Elevation
        Next
        ' Point3d takes X, Y, Z, so the mean easting comes first and the mean northing second. For
        ' example, (N100,E200,El10) and (N102,E204,El12) average to (202,101,11).
        Dim avgPt As New Point3d(est / cnt, nth / cnt, ele / cnt)

        'draw average point and loop showing distance from avgpnt to selected points
        SupExtEditor.DrawClear(SupExtEditor.ActEdt)
        For Each pnt As SurveyPoint In pnts
          Dim pntLoc As Point3d = pnt.Location
          ' Colour-7 temporary vectors join each point to the average. Together with the echoed
          ' azimuth and distance, they show the spread before the user commits.
          SupExtEditor.DrawLine(SupExtEditor.ActEdt, pntLoc, avgPt, 7)
          Dim az As String = DotNetSupp.GenFormat.FmtDmsAng(SupExtMath.Azimuth(pntLoc, avgPt), 0)
          Dim dist As String = SupExtMath.Distance(pntLoc, avgPt, False).ToString("0.0000")
          SupExtEditor.EchoString(SupExtEditor.ActEdt, String.Format("P:{0}  A:{1}  D:{2}", pnt.Point, az, dist), True)
        Next
        SupExtEditor.DrawDot(SupExtEditor.ActEdt, avgPt, 10)

        'prompt to set average point
        Dim res As Points.PickPoint = Points.SelectPoint("DS> Retain Point:", New Point3d)
        If res.PntOid.IsValid Then
          Dim oids As New List(Of ObjectId)
          For Each pnt As SurveyPoint In pnts

            ' relocate selected point
            If pnt.ObjectId.Equals(res.PntOid) Then
              pnt.Location = avgPt
              ' Relocate writes the changed Location back to the drawing object; setting Location
              ' alone only changes the in-memory SurveyPoint.
              Points.Relocate(pnt)

            Else
              oids.Add(pnt.ObjectId)
            End If
          Next
          SupExtDatabase.ObjectErase(SupExtDatabase.ActDbs, oids)
        End If
        ' The temporary vectors and dot are cleared whether or not a point was retained.
        SupExtEditor.DrawClear(SupExtEditor.ActEdt)

      End If
      actTrans.Commit()
    End Using
  End Sub

  Public Sub Centroids()
    ' Set current command help
    SupExtEditor.SetCommandHelp(SupExtEditor.ActEdt, "")
    Dim typValAry(0) As TypedValue
    Dim sltRes As PromptSelectionResult = SupExtEditor.ActEdt.GetSelection
    If sltRes.Status = PromptStatus.OK Then

      'set options string array
      Dim opts As New List(Of String)({"Average", "Median", "Standard", "Extents", "Inside"})
      Dim kwdOpts As New PromptKeywordOptions(ControlChars.CrLf & "DS> Method ")
      With kwdOpts
        .Keywords.Add("Average")
        .Keywords.Add("Extents")
        .Keywords.Add("Inside")
        .Keywords.Add("Median")
        .Keywords.Add("Standard")
        ' The last method used is remembered in the registry, with "Standard" as the first-time
        ' default.
        .Keywords.Default = CStr(DotNetSupp.GenRegistry.RegGetValue("MapWorks", "PntMulCmd", "CenMth", "Standard"))
        Dim res As PromptResult = SupExtEditor.ActEdt.GetKeywords(kwdOpts)
        If res.Status <> PromptStatus.OK Then Exit Sub
        DotNetSupp.GenRegistry.RegPutValue("MapWorks", "PntMulCmd", "CenMth", res.StringResult)
        Using actTrans As Transaction = SupExtDatabase.ActDbs.TransactionManager.StartTransaction
          Dim pnts As New List(Of Point3d)
          For Each curOid As ObjectId In New ObjectIdCollection(sltRes.Value.GetObjectIds)
            Dim ent As Entity = CType(curOid.GetObject(OpenMode.ForRead), Entity)
            Dim index As Integer = opts.IndexOf(res.StringResult)
            Dim cenPnts As List(Of Point3d) = SupExtEntity.Points(ent, -1.0)
            ' Each selected entity's points are reduced to one centroid by the chosen method,
            ' giving one candidate point per entity.
            pnts.Add(SupExtPoint3d.Centroid(cenPnts, CType(index, SupExtPoint3d.CentroidMethod)))
          Next
          ' Duplicate centroids are purged, so entities that share a centroid produce a single
          ' survey point.
          SupExtPoint3d.PurgeDups(pnts, False)
          Dim srvPnts As New List(Of SurveyPoint)
          For Each pnt As Point3d In pnts
            srvPnts.Add(New SurveyPoint(pnt))
          Next
          Points.Add(srvPnts, False, "")
          actTrans.Commit()
        End Using
      End With
    End If
  End Sub

  Public Sub ConvertExplode()
    ' Set current command help
    SupExtEditor.SetCommandHelp(SupExtEditor.ActEdt, "")
    Dim typValLst As New List(Of TypedValue)
    ' The start filter of "*" accepts every entity type. The real screening happens by DXF class
    ' name inside the loop, so other selected objects are skipped silently.
    typValLst.Add(New TypedValue(DxfCode.Start, "*"))
    Dim keeDxfNamLst As New List(Of String)({"ACAD_PROXY_ENTITY"})
    ' COGO point objects are added to the explode list only when the host product is not AutoCAD;
    ' proxy entities are always handled.
    If SupExtEditor.ProductType(SupExtEditor.ActEdt) <> SupExtEditor.ProductEnum.AutoCAD Then
      keeDxfNamLst.Add("AECC_COGO_POINT")
    End If
    SupExtEditor.EchoString(SupExtEditor.ActEdt, "DS> Select Objects to Explode & Analyze ...", True)
    Dim sltRes As PromptSelectionResult = SupExtEditor.ActEdt.GetSelection(New SelectionFilter(typValLst.ToArray))
    If sltRes.Status = PromptStatus.OK Then
      Dim entOidLst As New List(Of ObjectId)
      Dim pntAddLst As New List(Of SurveyPoint)
      Dim actObjIdLst As New List(Of ObjectId)(sltRes.Value.GetObjectIds)
      Using actTrans As Transaction = SupExtDatabase.ActDbs.TransactionManager.StartTransaction
        For Each actObjId As ObjectId In actObjIdLst

          ' test object class
          If keeDxfNamLst.Contains(actObjId.ObjectClass.DxfName) Then
            Dim layNam As String = ""
            Dim segLst As New List(Of Segment)
            Dim labInfo As New List(Of SupExtEditor.PntLabType)

            ' open object for write to explode
            Using actEnt As Entity = CType(actObjId.GetObject(OpenMode.ForWrite), Entity)
              layNam = actEnt.Layer

              ' try exploding object, and exit if fails
              Dim explODBCol As New DBObjectCollection
              ' Explode fills the collection with new objects that are not in the database, and
              ' the source entity is left unchanged. This is why each result is disposed below and
              ' the originals are erased separately.
              actEnt.Explode(explODBCol)
              If explODBCol.Count > 0 Then

                ' check for any lines, polyline, or mtext in exploded collection
                Dim explObjTypNam As String
                For Each explObj As Object In explODBCol
                  ' The runtime type name, reduced by SplitLast and upper-cased, selects how each
                  ' exploded piece is read; pieces that are not a line, polyline or MText are only
                  ' disposed.
                  explObjTypNam = DotNetSupp.GenStrings.SplitLast(explObj.GetType.ToString, "").ToUpper
                  Select Case explObjTypNam
                    Case "LINE"
                      Using curLin As Line = CType(explObj, Line)
                        Dim curSeg As New Segment

                        'set curSeg with beg and end points
                        curSeg.BegPnt = curLin.StartPoint
                        curSeg.EndPnt = curLin.EndPoint

                        ' add curSeg to segLst
                        segLst.Add(curSeg)
                      End Using
                    Case "POLYLINE"
                      Using actPly As Polyline = CType(explObj, Polyline)
                        ' Only two-vertex polylines count as segments, so they match plain lines
                        ' for the intersection test.
                        If actPly.NumberOfVertices = 2 Then
                          Dim curSeg As New Segment

                          'set curSeg with beg and end points
                          curSeg.BegPnt = actPly.GetPoint3dAt(0)
                          curSeg.EndPnt = actPly.GetPoint3dAt(1)

                          ' add curSeg to segLst
                          segLst.Add(curSeg)
                        End If
                      End Using
                    Case "MTEXT"
                      Using mtx As MText = CType(explObj, MText)
                        Dim labTyp As New SupExtEditor.PntLabType
                        labTyp.PntLoc = mtx.Location
                        labTyp.LabStr = mtx.Text
                        labInfo.Add(labTyp)
                      End Using
                  End Select

                  ' dispose of the object
                  explObj.Dispose()
                Next
              End If
            End Using

            ' get the point of intersection for the 2 segLst
            Dim intPnt2D As New Point2d
            ' The location is taken only from exactly two segments, such as the two strokes of a
            ' cross marker, and is their intersection. Any other count leaves the default Point2d
            ' for the validity test to judge.
            If segLst.Count = 2 Then
              intPnt2D = segLst(0).IntersectPoint(segLst(1))
            End If

            ' test if point is valid
            If SupExtPoint2d.IsValid(intPnt2D) Then
              Dim srvPnt As String = "<Auto>"
              Dim srvElev As Double = 0
              Dim srvRawDesc As String = ""
              For Each labDat As SupExtEditor.PntLabType In labInfo
                ' Numeric labels with a decimal point become the elevation (for example "123.45"),
                ' and numeric labels without one become the point number (for example "1001").
                ' Later labels of the same kind overwrite earlier ones.
                If IsNumeric(labDat.LabStr) Then
                  If labDat.LabStr.Contains(".") Then
                    srvElev = DotNetSupp.GenStrings.ToDouble(labDat.LabStr)
                  Else
                    srvPnt = labDat.LabStr
                  End If
                Else
                  ' Non-numeric labels are joined with single spaces, so "IP" then "FOUND" gives
                  ' the description "IP FOUND".
                  srvRawDesc &= IIf(DotNetSupp.GenStrings.IsValid(srvRawDesc), " ", "")
                  srvRawDesc &= labDat.LabStr
                End If
              Next
              Dim srvPnt3d As New SurveyPoint
              srvPnt3d.Point = srvPnt
              srvPnt3d.Northing = intPnt2D.Y
              srvPnt3d.Easting = intPnt2D.X
              srvPnt3d.Elevation = srvElev
              srvPnt3d.RawDescription = srvRawDesc
              srvPnt3d.Layer = layNam
              pntAddLst.Add(srvPnt3d)
              ' Only objects that produced a point are queued for erasure, so failed objects stay
              ' in the drawing.
              entOidLst.Add(actObjId)
            Else
              SupExtEditor.EchoString(SupExtEditor.ActEdt, "DS> Object [" & SupExtObjectId.AsString(actObjId) & "] Unable to determine point location !!!", True)
            End If
          End If
        Next

        ' erase original lines, polylines and mtexts
        If IntelliCAD.ApplicationServices.Core.Application.GetSystemVariable("DELOBJ") > 0 Then SupExtDatabase.ObjectErase(SupExtDatabase.ActDbs, entOidLst)

        ' add points
        If Points.Add(pntAddLst, True, "").Count < pntAddLst.Count Then
          SupExtEditor.EchoString(SupExtEditor.ActEdt, "DS> Error Creating One or More Points !!!", True)
        End If
        actTrans.Commit()
      End Using
    End If
  End Sub


#End Region

End Module
