' Interactive commands edit drawing figures: straightening between two picks, building a polyline
' by distance and bearing, rebuilding fit polylines from their on-curve vertices, and deleting,
' densifying and raising vertices. Most commands prompt through ActEdt for a figure and points,
' and several save OSMODE, force Endpoint snap for the picks and restore it afterwards. Temporary
' markers from the Draw helpers are cleared with DrawClear once the picks are done. Vertex edits
' read the figure's list with GenFigures.GetData, change it and write it back with
' GenFigures.SetData inside a transaction. Last-used options and distances are kept in the
' registry between runs.
Imports IntelliCAD.ApplicationServices.Core
Imports IntelliCAD.ApplicationServices
Imports IntelliCAD.EditorInput
Imports Teigha.DatabaseServices
Imports DotNetSupp
Imports System.Runtime.InteropServices

Partial Module FigCmdUtils

  '-------------------------------------------------------------------------------
  '-------------------------------------------------------------------------------

  Public Sub Straighten()

    SetCommandHelp(ActEdt, "")

    Dim peo As New PromptEntityOptions(ControlChars.Lf & "DS> Select Figure:")
    Dim filList As New List(Of TypedValue)()
    filList.Add(New TypedValue(CType(DxfCode.Start, Integer), "ARC,LINE,MLINE,POLYLINE,LWPOLYLINE,SPLINE"))
    Dim selRes As PromptEntityResult = ActEdt.GetEntity(peo)

    If selRes.Status <> PromptStatus.OK Then Return
    ' One transaction wraps the whole interaction, so FigStraighten's changes are committed only
    ' when the Commit at the end is reached; a Cancel at either point prompt still commits an
    ' unchanged transaction.
    Using Trans As Teigha.DatabaseServices.Transaction = IntelliCAD.ApplicationServices.Core.Application.DocumentManager.MdiActiveDocument.Database.TransactionManager.StartTransaction()

    ' OSMODE is saved so the user's snap settings can be put back after the picks; the value 1 is
    ' the Endpoint snap bit.
    Dim varOsm As Short = IntelliCAD.ApplicationServices.Core.Application.GetSystemVariable("OSMODE")
    EchoString(ActEdt, "DS> Osnap set to EndPoint ...", True)
    IntelliCAD.ApplicationServices.Core.Application.SetSystemVariable("OSMODE", 1)

    Dim Opts As New PromptPointOptions(vbCrLf & "DS> Start Point:")

    Dim PtrRes As PromptPointResult = ActEdt.GetPoint(Opts)
    If PtrRes.Status = PromptStatus.OK Then
      DrawTriangle(ActEdt, PtrRes.Value, 10)

      Dim Opt2 As New PromptPointOptions(vbCrLf & "DS> Ending Point:")
      ' With the start point as base point, the editor shows a rubber-band line while the end
      ' point is picked.
      Opt2.UseBasePoint = True
      Opt2.BasePoint = PtrRes.Value
      Dim PtrR2 As PromptPointResult = ActEdt.GetPoint(Opt2)
      If PtrR2.Status = PromptStatus.OK Then
        DrawTriangle(ActEdt, PtrR2.Value, 10)

        GenFigures.FigStraighten(selRes.ObjectId, PtrRes.Value, PtrR2.Value)
      End If
    End If

    ' The snap setting is restored whether or not both points were picked.
    IntelliCAD.ApplicationServices.Core.Application.SetSystemVariable("OSMODE", varOsm)

    ' Removes the triangle markers drawn at the picked points.
    DrawClear(ActEdt)

    Trans.Commit()
    End Using
  End Sub

  '-------------------------------------------------------------------------------

  Public Sub Traverse()

    Dim PtrRes As PromptPointResult
    Dim PtrDef As Teigha.Geometry.Point3d
    ' PtrDir is a bearing in degrees clockwise from north, as the keywords show: North 0, East 90,
    ' South 180, West 270, so Right turns clockwise by adding 90.
    Dim PtrDir As Double
    Dim PtrCls As Boolean
    ' PtrDis is reused as an outcome code once the loop ends: -1 after Cancel (nothing is built),
    ' 0 after Enter or another status (open polyline), 1 after Close (closed polyline).
    Dim PtrDis As Integer
    Dim CurDis As Integer
    Dim CurPnt As Teigha.Geometry.Point3d
    Dim VtxLst As New List(Of Teigha.Geometry.Point3d)
    Dim PtrOpt As PromptDistanceOptions
    Dim PtrRsl As PromptDoubleResult
    Dim PtrVal As String
    Dim CurVal As Double
    Dim NewVtx As Teigha.Geometry.Point3d

    Dim Opts As New PromptPointOptions(vbCrLf & "DS> Starting Point:")

    PtrRes = ActEdt.GetPoint(Opts)
    If PtrRes.Status <> PromptStatus.OK Then Return

    PtrDef = PtrRes.Value
    PtrDir = 0.0
    PtrDis = -1
    PtrCls = False
    CurPnt = PtrDef
    DrawPointer(ActEdt, CurPnt, PtrDir, 10)

    ' The start point is the first vertex; Undo is offered only while more than one vertex exists,
    ' so it can never remove this one.
    VtxLst.Add(CurPnt)

    Using Trans As Teigha.DatabaseServices.Transaction = ActDbs.TransactionManager.StartTransaction()
      Do Until PtrCls = True

        PtrOpt = New PromptDistanceOptions(vbCrLf & "DS> Enter Distance or :")

        PtrOpt.Keywords.Add("Angle")
        PtrOpt.Keywords.Add("Close")
        PtrOpt.Keywords.Add("Flip")
        PtrOpt.Keywords.Add("Left")
        PtrOpt.Keywords.Add("Right")
        PtrOpt.Keywords.Add("North")
        PtrOpt.Keywords.Add("South")
        PtrOpt.Keywords.Add("East")
        PtrOpt.Keywords.Add("West")
        If VtxLst.Count > 1 Then
          PtrOpt.Keywords.Add("Undo")
        End If
        ' With AllowNone, pressing Enter returns a None status, which ends the traverse and keeps
        ' it as an open polyline.
        PtrOpt.AllowNone = True

        PtrRsl = ActEdt.GetDistance(PtrOpt)
        ' Temporary graphics are wiped at every prompt and the accepted legs are redrawn in color
        ' 1; the pointer is redrawn after the input is handled.
        DrawClear(ActEdt)

        If VtxLst.Count() > 1 Then
          For CurDis = 0 To VtxLst.Count() - 2
            DrawLine(ActEdt, VtxLst.Item(CurDis + 0), VtxLst.Item(CurDis + 1), 1)
          Next
        End If

        If PtrRsl.Status = PromptStatus.Keyword Then
          PtrVal = PtrRsl.StringResult.ToUpper

          Select Case PtrVal
            Case "ANGLE"
              Dim Opt2 As New PromptAngleOptions(vbCrLf & "DS> Enter or Pick Two Points for New Angle Direction:")
              Opt2.BasePoint = CurPnt
              Opt2.UseBasePoint = True
              Dim AngRes As PromptDoubleResult = ActEdt.GetAngle(Opt2)
              ' The picked angle is converted to a bearing; a cancelled angle prompt leaves the
              ' current direction unchanged.
              If AngRes.Status = PromptStatus.OK Then PtrDir = GenMath.Math2Azimuth(AngRes.Value)
            Case "CLOSE"
              PtrCls = True : PtrDis = 1
            Case "EAST"
              PtrDir = 090.0
            Case "FLIP"
              PtrDir += 180
            Case "LEFT"
              PtrDir -= 090.0
            Case "NORTH"
              PtrDir = 000.0
            Case "RIGHT"
              PtrDir += 090.0
            Case "SOUTH"
              PtrDir = 180.0
            Case "UNDO"
              ' Because Undo is offered only with at least two vertices, at least one vertex
              ' remains after the removal and CurPnt moves back to it.
              If VtxLst.Count > 0 Then
                VtxLst.RemoveAt(VtxLst.Count - 1)
                CurPnt = VtxLst.Item(VtxLst.Count - 1)
                DrawClear(ActEdt)
                If VtxLst.Count() > 1 Then
                  For CurDis = 0 To VtxLst.Count() - 2
                    DrawLine(ActEdt, VtxLst.Item(CurDis + 0), VtxLst.Item(CurDis + 1), 1)
                  Next
                End If
              End If
            Case "WEST"
              PtrDir = 270.0
          End Select

          If Not PtrCls Then
            ' One wrap brings turned bearings back into range: Left from North gives -90, which
            ' becomes 270; Flip from 270 gives 450, which becomes 90. Exactly 360 is left as it
            ' is, pointing north.
            If PtrDir < 0 Then
              PtrDir = 360 - Math.Abs(PtrDir)
            ElseIf PtrDir > 360 Then
              PtrDir = PtrDir - 360
            End If
          End If
        ElseIf PtrRsl.Status = PromptStatus.OK Then
          CurVal = PtrRsl.Value
          ' The new vertex lies the typed distance from the current point along the current
          ' bearing.
          NewVtx = PntPolar(CurPnt, PtrDir, CurVal, Double.MinValue)
          DrawLine(ActEdt, CurPnt, NewVtx, 1)
          VtxLst.Add(NewVtx)
          CurPnt = NewVtx
        ElseIf PtrRsl.Status = PromptStatus.Cancel Then
          ' Cancel ends the loop and marks the traverse to be discarded.
          PtrCls = True : PtrDis = -1
        Else
          PtrCls = True : PtrDis = 0
        End If

        DrawPointer(ActEdt, CurPnt, PtrDir, 10)

      Loop

      ' At least two vertices are needed, so a Close or Enter straight after the start point
      ' creates nothing.
      If PtrDis > -1 AndAlso VtxLst.Count > 1 Then
        Dim NewPlo As ObjectId = ObjectId.Null

        ' The polyline is added in an inner transaction that commits before the outer one.
        Using Trans2 As Teigha.DatabaseServices.Transaction = ActDbs.TransactionManager.StartTransaction()
          Dim ModSpc As Teigha.DatabaseServices.BlockTableRecord = ModelSpace(ActDbs(), Teigha.DatabaseServices.OpenMode.ForWrite)

          Using looPlo As New Teigha.DatabaseServices.Polyline(VtxLst.Count)
            looPlo.SetDatabaseDefaults()
            For LupNdx As Integer = 0 To VtxLst.Count - 1
              ' A lightweight polyline takes 2D vertices, so each point passes through To2D; bulge
              ' 0 and zero widths make every segment straight and without width.
              looPlo.AddVertexAt(LupNdx, SupExtPoint3d.To2D(VtxLst(LupNdx)), 0, 0, 0)
            Next
            ' Plinegen makes the linetype pattern run continuously through the vertices instead of
            ' restarting at each one.
            looPlo.Plinegen = True
            ' Only the Close keyword, which sets PtrDis to 1, produces a closed polyline.
            looPlo.Closed = IIf(PtrDis = 1, True, False)
            ModSpc.AppendEntity(looPlo)
            Trans2.AddNewlyCreatedDBObject(looPlo, True)
            NewPlo = looPlo.ObjectId
          End Using
          Trans2.Commit()
        End Using
      End If

      Trans.Commit()
    End Using

    ' Removes the pointer and leg lines left on screen.
    DrawClear(ActEdt)

  End Sub

  '-------------------------------------------------------------------------------

  Public Sub VertexAdd()

    SetCommandHelp(ActEdt, "")

  End Sub

  '-------------------------------------------------------------------------------

  Public Sub VertexCommit() 'pline to allowed vertices 

    ' don't forget to use addnewlycreateddbobject with dbtrans when changing existing items'

    SetCommandHelp(ActEdt, "")

    ActEdt.WriteMessage(ControlChars.Lf & "DS> Select Figures ...")

    Dim filList As New List(Of TypedValue)()
    ' The POLYLINE name matches both 2D and 3D heavy polylines; other selected types fall through
    ' both type checks below and are left as they are.
    filList.Add(New TypedValue(CType(DxfCode.Start, Integer), "AECC_FEATURE_LINE,POLYLINE"))
    Dim curFilter As New SelectionFilter(filList.ToArray)

    Dim peo As PromptSelectionResult = ActEdt.GetSelection(curFilter)

    If peo.Status <> PromptStatus.OK Then Return

    Dim SelLst As New List(Of ObjectId)

    Using Trans As Teigha.DatabaseServices.Transaction = ActDbs.TransactionManager.StartTransaction()
      Dim ModSpc As Teigha.DatabaseServices.BlockTableRecord = ModelSpace(ActDbs(), Teigha.DatabaseServices.OpenMode.ForWrite)

      For Each CurId As ObjectId In peo.Value.GetObjectIds()

        Dim CurEnt As Teigha.DatabaseServices.Entity
        CurEnt = CurId.GetObject(Teigha.DatabaseServices.OpenMode.ForWrite)

        If TypeOf CurEnt Is Teigha.DatabaseServices.Polyline2d Then
          Dim CurPly As Teigha.DatabaseServices.Polyline2d = CurEnt
          ' Only curve-fit or spline-fit 2D polylines are rebuilt; simple ones already hold only
          ' their own vertices.
          If CurPly.PolyType <> Teigha.DatabaseServices.Poly2dType.SimplePoly Then
            Dim VtxLst As New List(Of Teigha.Geometry.Point3d)
            For Each Vtx As ObjectId In CurPly
              Dim VtxId As ObjectId = Vtx
              If Not VtxId.IsErased Then
                Dim VtxVtx As Teigha.DatabaseServices.Vertex2d = VtxId.GetObject(Teigha.DatabaseServices.OpenMode.ForRead)
                ' Spline control vertices are skipped, so the list keeps the vertices the curve
                ' actually passes through.
                If VtxVtx.VertexType <> Teigha.DatabaseServices.Vertex2dType.SplineControlVertex Then
                  VtxLst.Add(VtxVtx.Position)
                End If
              End If
            Next
            Dim NewPlo As Teigha.DatabaseServices.Polyline = AddLwPolyline(ActSpc, VtxLst, Nothing)
            ' SwapIdWith gives the new polyline the original's ObjectId and handle, and the true
            ' arguments also swap xdata and extension dictionary, so references to the original
            ' now reach the replacement; the old object, now under the other id, is erased below.
            NewPlo.SwapIdWith(CurPly.ObjectId, True, True)
            NewPlo.SetPropertiesFrom(CurPly)
            ' Closed is copied on its own because the new polyline is built from the vertex list
            ' alone.
            NewPlo.Closed = CurPly.Closed
            NewPlo.XData = CurEnt.XData
            CurPly.Erase()
          End If
        ElseIf TypeOf CurEnt Is Teigha.DatabaseServices.Polyline3d Then
          Dim CurPly As Teigha.DatabaseServices.Polyline3d = CurEnt
          ' The 3D case follows the same steps: non-simple 3D polylines are rebuilt from their
          ' non-control vertices and swapped in under the original id.
          If CurPly.PolyType <> Teigha.DatabaseServices.Poly3dType.SimplePoly Then
            Dim VtxLst As New List(Of Teigha.Geometry.Point3d)
            For Each Vtx As ObjectId In CurPly
              Dim VtxId As ObjectId = Vtx
              If Not VtxId.IsErased Then
                Dim VtxVtx As Teigha.DatabaseServices.PolylineVertex3d = VtxId.GetObject(Teigha.DatabaseServices.OpenMode.ForRead)
                If VtxVtx.VertexType <> Teigha.DatabaseServices.Vertex3dType.ControlVertex Then 'don't try to keep wierd vertices for splines
                  VtxLst.Add(VtxVtx.Position)
                End If
              End If
            Next
            Dim NewPlo As Teigha.DatabaseServices.Polyline3d = Add3dPolyline(ActSpc, VtxLst)
            NewPlo.SwapIdWith(CurPly.ObjectId, True, True)
            NewPlo.SetPropertiesFrom(CurPly)
            NewPlo.Closed = CurPly.Closed
            NewPlo.XData = CurEnt.XData
            CurPly.Erase()
          End If
        End If
      Next
      Trans.Commit()
    End Using

  End Sub

  '-------------------------------------------------------------------------------

  Public Sub VertexCopy()

    SetCommandHelp(ActEdt, "")

  End Sub

  '-------------------------------------------------------------------------------

  Public Sub VertexDelete()

    SetCommandHelp(ActEdt, "")

    Dim peo As New PromptEntityOptions(vbCrLf & "DS> Select Figure:")
    Dim selRes As PromptEntityResult = ActEdt.GetEntity(peo)

    If selRes.Status <> PromptStatus.OK Then Return

    ' As in VertexEdit, OSMODE is saved, set to Endpoint for the vertex picks and restored at the end.
    Dim varOsm As Short = IntelliCAD.ApplicationServices.Core.Application.GetSystemVariable("OSMODE")
    EchoString(ActEdt, "DS> Osnap set to EndPoint ...", True)
    IntelliCAD.ApplicationServices.Core.Application.SetSystemVariable("OSMODE", 1)

    ' Each picked vertex is removed as it is picked; Enter or Cancel ends the picks.
    Dim PtrRes As PromptPointResult
    ' The figure is reopened for each pick, so every deletion is committed on its own before the
    ' next prompt.
    Do
      Dim Opts As New PromptPointOptions(vbCrLf & "DS> Vertex to Delete:")
      Opts.AllowNone = True
      PtrRes = ActEdt.GetPoint(Opts)
      If PtrRes.Status = PromptStatus.OK Then
        Using Trans As Teigha.DatabaseServices.Transaction = ActDbs.TransactionManager.StartTransaction()
          Dim CurEnt As Teigha.DatabaseServices.Entity = selRes.ObjectId.GetObject(Teigha.DatabaseServices.OpenMode.ForWrite)
          Dim VtxLst As List(Of Vertex3d) = GenFigures.GetData(CurEnt)
          ' The vertex is found by its plan position; a pick off every vertex removes nothing.
          Dim VtxIdx As Integer = Vertex3dList.IndexOf(VtxLst, PtrRes.Value)
          If VtxIdx >= 0 Then
            VtxLst.RemoveAt(VtxIdx)
            ' The shortened list is written back to the figure through SetData.
            GenFigures.SetData(CurEnt, VtxLst)
          End If
          Trans.Commit()
        End Using
      End If
    Loop While PtrRes.Status = PromptStatus.OK

    ' Reached after Enter or Cancel ends the picks, restoring the user's snap settings.
    IntelliCAD.ApplicationServices.Core.Application.SetSystemVariable("OSMODE", varOsm)

  End Sub

  '-------------------------------------------------------------------------------

  Public Sub VertexDensify()

    SetCommandHelp(ActEdt, "")
    EchoString(ActEdt, "DS> Warning: Removes arc segments in selected figures !!!", True)

    ActEdt.WriteMessage(ControlChars.Lf & "DS> Select Figures ...")

    Dim filList As New List(Of TypedValue)()
    filList.Add(New TypedValue(CType(DxfCode.Start, Integer), "ARC,LINE,MLINE,POLYLINE,LWPOLYLINE,SPLINE"))
    Dim curFilter As New SelectionFilter(filList.ToArray)

    Dim peo As PromptSelectionResult = ActEdt.GetSelection(curFilter)

    If peo.Status <> PromptStatus.OK Then Return

    Dim Opts As New PromptDistanceOptions(vbCrLf & "DS> Target Distance:")
    ' The prompt offers the last target distance used, or 10.0 when none has been stored; the new
    ' value is stored only after an OK answer.
    Opts.DefaultValue = GenRegistry.RegGetValue("MapWorks", "FigVtxDen", "MeaDis", 10.0)
    Dim PtrRes As PromptDoubleResult = ActEdt.GetDistance(Opts)
    If PtrRes.Status <> PromptStatus.OK Then Return

    GenRegistry.RegPutValue("MapWorks", "FigVtxDen", "MeaDis", PtrRes.Value)

    Using Trans As Teigha.DatabaseServices.Transaction = ActDbs.TransactionManager.StartTransaction()
      Dim ModSpc As Teigha.DatabaseServices.BlockTableRecord = ModelSpace(ActDbs(), Teigha.DatabaseServices.OpenMode.ForWrite)

      For Each CurId As ObjectId In peo.Value.GetObjectIds()

        '--- read methods are not changing existing polyline in current implementation '

        Dim CurCur As Teigha.DatabaseServices.Curve
        ' Selected objects that are not curves are skipped; the same object is then opened for
        ' write as an Entity so its vertices can be replaced.
        CurCur = TryCast(CurId.GetObject(Teigha.DatabaseServices.OpenMode.ForRead), Teigha.DatabaseServices.Curve)
        If CurCur Is Nothing Then Continue For
        Dim CurEnt As Teigha.DatabaseServices.Entity
        CurEnt = CurId.GetObject(Teigha.DatabaseServices.OpenMode.ForWrite)

        ' Keying by distance along the curve sorts the merged vertices in travel order, and a
        ' point at a distance already present, matched exactly, is dropped.
        Dim CurDct As New SortedDictionary(Of Double, Vertex3d)

        For Each CurVer As Vertex3d In GenFigures.GetData(CurEnt)
          ' An existing vertex is kept only when the curve returns a non-negative parameter for
          ' its point; only that point is carried into the new Vertex3d.
          If CurCur.GetParameterAtPoint(CurVer.Point) >= 0.0 Then
            Dim CurDis As Double = CurCur.GetDistAtPoint(CurVer.Point)
            If Not CurDct.ContainsKey(CurDis) Then CurDct.Add(CurDis, New Vertex3d(CurVer.Point))
          End If
        Next

        ' New points come from SupExtEntity.Points with the target distance; for example, existing
        ' vertices at distances 0 and 25 and new points at 0, 10 and 20 give keys 0, 10, 20 and
        ' 25, with the new point at 0 dropped.
        Dim NewVtx As List(Of Teigha.Geometry.Point3d) = SupExtEntity.Points(CurEnt, PtrRes.Value)
        For Each CurPnt As Teigha.Geometry.Point3d In NewVtx
          Dim CurDis As Double = CurCur.GetDistAtPoint(CurPnt)
          If Not CurDct.ContainsKey(CurDis) Then CurDct.Add(CurDis, New Vertex3d(CurPnt))
        Next

        Dim NewLst As New List(Of Vertex3d)(CurDct.Count)
        For Each Sto As KeyValuePair(Of Double, Vertex3d) In CurDct
          NewLst.Add(Sto.Value)
        Next

        ' The figure's vertices are replaced by the merged list in distance order.
        GenFigures.SetData(CurEnt, NewLst)

      Next

      Trans.Commit()
    End Using

  End Sub

  '-------------------------------------------------------------------------------

  Public Sub VertexEdit() 'continuously stretches selected vertexes

    SetCommandHelp(ActEdt, "")

    Dim peo As New PromptEntityOptions(vbCrLf & "DS> Select Figure:")
    Dim selRes As PromptEntityResult = ActEdt.GetEntity(peo)

    If selRes.Status <> PromptStatus.OK Then Return

    Dim varOsm As Short = IntelliCAD.ApplicationServices.Core.Application.GetSystemVariable("OSMODE")
    EchoString(ActEdt, "DS> Osnap set to EndPoint ...", True)
    ' Endpoint snap helps the two picks land on existing vertices, which must match a vertex for
    ' the edit to apply.
    IntelliCAD.ApplicationServices.Core.Application.SetSystemVariable("OSMODE", 1)

    Dim Opts As New PromptPointOptions(vbCrLf & "DS> Edit Start Point:")

    Dim PtrRes As PromptPointResult = ActEdt.GetPoint(Opts)
    If PtrRes.Status = PromptStatus.OK Then
      DrawTriangle(ActEdt, PtrRes.Value, 10)

      Dim Opt2 As New PromptPointOptions(vbCrLf & "DS> Edit End Point:")
      Dim PtrR2 As PromptPointResult = ActEdt.GetPoint(Opt2)
      If PtrR2.Status = PromptStatus.OK Then
        DrawTriangle(ActEdt, PtrR2.Value, 10)

        Dim Prm As New PromptKeywordOptions(vbCrLf & "DS> Option:")

        Prm.Keywords.Add("Vertical")

        ' The default keyword is the option chosen last time, or Vertical when none has been
        ' stored.
        Prm.Keywords.Default = GenRegistry.RegGetValue("MapWorks", _
                                                       "FigVtxEdt", _
                                                       "PriOpt", _
                                                       "Vertical")

        Dim Rsl As PromptResult = ActEdt.GetKeywords(Prm)

        ' Both OK and Keyword statuses carry the chosen option in StringResult, which is stored
        ' for the next run.
        If Rsl.Status = PromptStatus.OK Or Rsl.Status = PromptStatus.Keyword Then
          GenRegistry.RegPutValue("MapWorks", "FigVtxEdt", "PriOpt", Rsl.StringResult)
          Select Case Rsl.StringResult
            Case "Vertical"
              Dim Dis As New PromptDoubleOptions(vbCrLf & "DS> Vertical Distance:")
              Dis.AllowNone = True

              ' The prompt offers the last vertical distance, or 0.0 the first time.
              Dis.DefaultValue = GenRegistry.RegGetValue("MapWorks", _
                                                         "FigVtxEdt", _
                                                         "VerDis", _
                                                         0.0)

              Dim DisRes As PromptDoubleResult = ActEdt.GetDouble(Dis)

              ' Only an OK answer is acted on; it is stored even when it is zero.
              If DisRes.Status = PromptStatus.OK Then
                GenRegistry.RegPutValue("MapWorks", "FigVtxEdt", "VerDis", DisRes.Value)
                If DisRes.Value <> 0.0 Then
                  ' The vertices from the start vertex to the end vertex, both included and in
                  ' either pick order, are raised by the distance.
                  Using Trans As Teigha.DatabaseServices.Transaction = ActDbs.TransactionManager.StartTransaction()
                    Dim CurEnt As Teigha.DatabaseServices.Entity = selRes.ObjectId.GetObject(Teigha.DatabaseServices.OpenMode.ForWrite)
                    Dim VtxLst As List(Of Vertex3d) = GenFigures.GetData(CurEnt)
                    Dim BegInt As Integer = Vertex3dList.IndexOf(VtxLst, PtrRes.Value)
                    Dim EndInt As Integer = Vertex3dList.IndexOf(VtxLst, PtrR2.Value)
                    ' A pick that matches no vertex gives -1, and after the swap it ends up in
                    ' BegInt, so the check below then skips the edit; picks at indices 5 and 2
                    ' become 2 to 5 and raise four vertices.
                    If BegInt > EndInt Then GenSystem.SwapWith(BegInt, EndInt)
                    If BegInt >= 0 Then
                      For idx As Integer = BegInt To EndInt
                        Dim VtxPnt As Teigha.Geometry.Point3d = VtxLst(idx).Point
                        ' Only Z changes, so the plan shape of the figure stays the same.
                        VtxLst(idx).Point = New Teigha.Geometry.Point3d(VtxPnt.X, VtxPnt.Y, VtxPnt.Z + DisRes.Value)
                      Next
                      GenFigures.SetData(CurEnt, VtxLst)
                    End If
                    Trans.Commit()
                  End Using
                Else
                  EchoString(ActEdt, "DS> Value Zero, Nothing to Do !!!", True)
                End If
              End If
          End Select
        End If
      End If

      ' Removes the triangle markers once the option prompts are finished.
      DrawClear(ActEdt)
    End If

    ' Restores the user's snap settings saved before the picks.
    IntelliCAD.ApplicationServices.Core.Application.SetSystemVariable("OSMODE", varOsm)

  End Sub

End Module
