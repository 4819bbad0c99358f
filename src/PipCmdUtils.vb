' Three pipe-network editor commands. Each prompts for its options, saves the answers as the next
' defaults under MapWorks in the registry, and changes the drawing inside one transaction. Connect
' orders the selected multiline pipes into a chain in plan and draws one 3D polyline through them
' at a chosen elevation. Draw3DGeom builds 3D geometry for tagged structure blocks and pipe
' multilines, and can first remove what they already have. SegmentProps either sets pipe sizes or
' recomputes the begin and end elevations stored in each pipe's DSMW_XDATA from a slope.
Imports Teigha.DatabaseServices
Imports Teigha.Geometry

Imports SupExt = DotNetSupp.GenRegistry

Public Module PipCmdUtils

  ''' <summary>
  ''' Needs at least two selected pipes; with fewer it only echoes a message. The chosen keyword is
  ''' saved as the next default before any geometry is read, even when no chain ends up being drawn.
  ''' </summary>
  Public Sub Connect()

    SupExtEditor.SetCommandHelp(SupExtEditor.ActEdt, "")
    Dim aids As List(Of ObjectId) = ComPipes.PipesSelect(SupExtEditor.ActEdt)
    If (aids.Count > 1) Then
      SupExtEditor.ActEdt.WriteMessage(vbLf & "DS> Total of [" & aids.Count.ToString & "] pipes found.")
      Dim sOpts As New IntelliCAD.EditorInput.PromptKeywordOptions(vbCrLf & "DS> Elevations:")
      sOpts.Keywords.Add("Bottom")
      sOpts.Keywords.Add("Center")
      sOpts.Keywords.Add("Invert")
      sOpts.Keywords.Add("Obvert")
      sOpts.Keywords.Add("Top")
      ' The last choice becomes the default keyword, or Invert when none is stored.
      sOpts.Keywords.Default = CStr(SupExt.RegGetValue("MapWorks", "PipConFea", "PriOpt", "Invert"))
      Dim sPOR As IntelliCAD.EditorInput.PromptResult = SupExtEditor.ActEdt.GetKeywords(sOpts)
      If (sPOR.Status = IntelliCAD.EditorInput.PromptStatus.OK) Then

        Dim pnts As New List(Of Vertex3d)
        Dim tblc As ObjectId = ObjectId.Null

        ' Only the first letter drives the offset below, so the five keywords must keep distinct
        ' initials.
        Dim flg As String = sPOR.StringResult.Substring(0, 1)
        SupExt.RegPutValue("MapWorks", "PipConFea", "PriOpt", sPOR.StringResult)

        Using aTrans As Transaction = SupExtDatabase.ActDbs.TransactionManager.StartTransaction()
          Dim pnts1 As New List(Of Point3d)
          Dim segs1 As New List(Of Segment)
          For i As Integer = 0 To aids.Count - 1
            Dim mlin As Mline = aids(i).GetObject(OpenMode.ForRead)
            Dim pnt1 As Point3d = mlin.VertexAt(0)
            Dim pnt2 As Point3d = mlin.VertexAt(1)
            ' The chain is joined in plan, so pipes meeting at a structure join whatever their
            ' elevations there.
            segs1.Add(New Segment(pnt1, pnt2, 0.0))
          Next
          ' JoinVectors links the plan segments into point lists, and only the first list is
          ' walked. Each consecutive pair of its points is one leg, and a pipe that lies on no leg
          ' of that list adds nothing to the polyline.
          Dim pnts2 As List(Of Point3d) = SegmentList.JoinVectors(segs1)(0)
          For i As Integer = 0 To pnts2.Count - 2
            Dim seg1 As New Segment(pnts2(i), pnts2(i + 1))
            ' Each leg takes the first pipe, in selection order, whose plan ends match it. Exit
            ' For stops the search, so if two pipes lie over the same leg only the earlier one is
            ' used.
            For j As Integer = 0 To aids.Count - 1
              Dim mlin As Mline = aids(j).GetObject(OpenMode.ForRead)
              Dim pnt1 As Point3d = mlin.VertexAt(0)
              Dim pnt2 As Point3d = mlin.VertexAt(1)
              ' The pipe's ends take the chosen elevation from its inverts: the outer bottom is a
              ' wall below, the centre an inner radius (size less wall, as the 3D pipe is drawn)
              ' above, the obvert an inner diameter above, the outer top a wall above that.
              Dim pip As NetPipe = ComPipes.PipeGetInfo(mlin)
              Dim ofs As Double = 0.0
              Select Case flg
                Case "B" : ofs = -pip.PipThk
                Case "C" : ofs = pip.PipSiz - pip.PipThk
                Case "O" : ofs = 2.0 * (pip.PipSiz - pip.PipThk)
                Case "T" : ofs = 2.0 * pip.PipSiz - pip.PipThk
              End Select
              ' The begin and end points each take their own elevation plus the offset, so a
              ' sloped pipe stays sloped in the chain.
              pnt1 = SupExtPoint3d.Flattened(pnt1, pip.BegElv + ofs)
              pnt2 = SupExtPoint3d.Flattened(pnt2, pip.EndElv + ofs)
              Dim seg2 As New Segment(pnt1, pnt2, 0.0)
              ' A result of 1 or -1 counts as a match; on -1 the pipe is first reversed so that it
              ' runs with the leg. Any other result means this pipe is not on the leg.
              Dim num As Integer = seg1.Compare2d(seg2)
              If (num = -1) Then
                seg2 = seg2.Reversed
                num = 1
              End If
              If (num = 1) Then
                ' The first matched pipe seeds the polyline with its begin point; every later pipe
                ' adds only its end point.
                If (pnts.Count = 0) Then
                  pnts.Add(New Vertex3d(seg2.BegPnt, seg2.BulFac))
                End If
                ' The Z values are compared exactly. If a pipe arrives at 98.2 and the next leaves
                ' at 97.9, a vertex at the begin point nudged by 0.0001 is added, so the polyline
                ' steps from 98.2 to 97.9 at that structure.
                If Not seg2.BegPnt.Z.Equals(pnts(pnts.Count - 1).Point.Z) Then
                  pnts.Add(New Vertex3d(Global.TorneTix.SupExtPoint3d.Nudged(seg2.BegPnt, 0.0001), 0.0))
                End If
                pnts.Add(New Vertex3d(seg2.EndPnt, seg2.BulFac))
                Exit For
              End If
            Next
          Next
          ' The chain is drawn as a 3D polyline through the pipes at the chosen elevation.
          If pnts.Count > 1 Then
            SupExtBlockRec.Add3dPolyline(SupExtDatabase.ModelSpace(SupExtDatabase.ActDbs, OpenMode.ForWrite), Vertex3dList.Points(pnts))
          End If
          ' The transaction commits even when no leg matched and nothing was drawn.
          aTrans.Commit()
        End Using

      End If
    Else
      SupExtEditor.EchoString(SupExtEditor.ActEdt(), "DS> Insufficient number of pipes selected !!!", True)
    End If

  End Sub

  ''' <summary>
  ''' The filter passes only block references and multilines that carry extended data registered to
  ''' DSMW_UPDATE. Both prompts must succeed before either answer is saved to the PipDrwSol section.
  ''' </summary>
  Public Sub Draw3DGeom()

    SupExtEditor.SetCommandHelp(SupExtEditor.ActEdt, "")
    Dim regSegSec As String = "PipDrwSol"
    Dim fTyps As New List(Of TypedValue)
    fTyps.Add(New TypedValue(DxfCode.Start, "INSERT,MLINE"))
    fTyps.Add(New TypedValue(DxfCode.ExtendedDataRegAppName, "DSMW_UPDATE"))
    Dim fltr As New IntelliCAD.EditorInput.SelectionFilter(fTyps.ToArray)
    Dim sPSR As IntelliCAD.EditorInput.PromptSelectionResult = SupExtEditor.ActEdt.GetSelection(fltr)
    If (sPSR.Status = IntelliCAD.EditorInput.PromptStatus.OK) Then

      Dim tOpt As New IntelliCAD.EditorInput.PromptKeywordOptions(vbCrLf & "DS> Draw Method:")
      tOpt.Keywords.Add("Solids")
      tOpt.Keywords.Add("Thickness")
      tOpt.Keywords.Default = CStr(SupExt.RegGetValue("MapWorks", regSegSec, "DrwOpt", "Solids"))
      Dim sPOR1 As IntelliCAD.EditorInput.PromptResult = SupExtEditor.ActEdt.GetKeywords(tOpt)
      If (sPOR1.Status = IntelliCAD.EditorInput.PromptStatus.OK) Then

        ' Any answer other than Solids, which here means Thickness, selects UseThk.
        Dim draw3dMode As Draw3dMode = CType(IIf(sPOR1.StringResult = "Solids", Draw3dMode.UseSol, Draw3dMode.UseThk), Draw3dMode)

        Dim dOpt As New IntelliCAD.EditorInput.PromptKeywordOptions(vbCrLf & "DS> Delete Existing:")
        dOpt.Keywords.Add("Yes")
        dOpt.Keywords.Add("No")
        dOpt.Keywords.Default = CStr(SupExt.RegGetValue("MapWorks", regSegSec, "DelOpt", "Yes"))
        Dim sPOR As IntelliCAD.EditorInput.PromptResult = SupExtEditor.ActEdt.GetKeywords(dOpt)
        If (sPOR.Status = IntelliCAD.EditorInput.PromptStatus.OK) Then

          SupExt.RegPutValue("MapWorks", regSegSec, "DrwOpt", sPOR1.StringResult)
          SupExt.RegPutValue("MapWorks", regSegSec, "DelOpt", sPOR.StringResult)

          Dim aids0 As New List(Of ObjectId)
          Using aTrans As Transaction = SupExtDatabase.ActDbs.TransactionManager.StartTransaction()

            ' With Yes, Remove3D runs on the whole selection before any new geometry is added,
            ' inside the same transaction, so the removal and the additions commit together.
            If (sPOR.StringResult = "Yes") Then
              ComPipes.Remove3D(New List(Of ObjectId)(sPSR.Value.GetObjectIds))
            End If

            For Each aid0 As ObjectId In sPSR.Value.GetObjectIds
              Dim ent As Entity = aid0.GetObject(OpenMode.ForRead)
              ' Blocks go to the structure builder and multilines to the pipe builder; each
              ' builder gets the info read from its entity and the chosen draw mode.
              If (TypeOf ent Is BlockReference) Then
                Dim aid1 As ObjectId = ComPipes.StructureAdd3D(ComPipes.StructureGetInfo(ent), draw3dMode)
                aids0.Add(aid1)
              ElseIf (TypeOf ent Is Mline) Then
                Dim aid2 As ObjectId = ComPipes.PipeAdd3D(ComPipes.PipeGetInfo(ent), draw3dMode)
                aids0.Add(aid2)
              End If
            Next

            aTrans.Commit()

          End Using

        End If

      End If

    End If

  End Sub

  ''' <summary>
  ''' Works on one or more pipes. All changes are made in one transaction, which commits even when a
  ''' later prompt is cancelled; in that case nothing has been changed.
  ''' </summary>
  Public Sub SegmentProps()

    SupExtEditor.SetCommandHelp(SupExtEditor.ActEdt, "")
    Dim aids As List(Of ObjectId) = ComPipes.PipesSelect(SupExtEditor.ActEdt)
    If (aids.Count > 0) Then
      SupExtEditor.ActEdt.WriteMessage(vbLf & "DS> Total of [" & aids.Count.ToString & "] pipes found.")
      Dim sOpts As New IntelliCAD.EditorInput.PromptKeywordOptions(vbCrLf & "DS> Option:")
      sOpts.Keywords.Add("Diameter")
      sOpts.Keywords.Add("Slope")
      sOpts.Keywords.Default = CStr(SupExt.RegGetValue("MapWorks", "PipSegPrp", "PriOpt", "Diameter"))
      Dim sPOR As IntelliCAD.EditorInput.PromptResult = SupExtEditor.ActEdt.GetKeywords(sOpts)
      If (sPOR.Status = IntelliCAD.EditorInput.PromptStatus.OK) Then
        SupExt.RegPutValue("MapWorks", "PipSegPrp", "PriOpt", sPOR.StringResult)

        Using aTrans As Transaction = SupExtDatabase.ActDbs.TransactionManager.StartTransaction()

          ' The keyword is compared in upper case.
          Select Case (sPOR.StringResult.ToUpper)

            Case "DIAMETER"
              Dim odOpts As New IntelliCAD.EditorInput.PromptDoubleOptions(vbCrLf & "DS> New Diameter:")
              ' The default is the last diameter entered, or 12 if none is stored.
              odOpts.DefaultValue = CDbl(SupExt.RegGetValue("MapWorks", "PipSegPrp", "NewDia", 12.0))
              Dim odRes As IntelliCAD.EditorInput.PromptDoubleResult = SupExtEditor.ActEdt.GetDouble(odOpts)
              If (odRes.Status = IntelliCAD.EditorInput.PromptStatus.OK) Then
                For Each aid As ObjectId In aids
                  SupExt.RegPutValue("MapWorks", "PipSegPrp", "NewDia", odRes.Value)
                  ' The pipe's size is its multiline's scale (PipeAdd2D, PipeGetInfo).
                  Dim mlin As Mline = aid.GetObject(OpenMode.ForWrite)
                  mlin.Scale = odRes.Value
                Next
              End If

            Case "SLOPE"
              Dim odOpts As New IntelliCAD.EditorInput.PromptDoubleOptions(vbCrLf & "DS> New Slope:")
              odOpts.DefaultValue = CDbl(SupExt.RegGetValue("MapWorks", "PipSegPrp", "NewSlp", 1.0))
              Dim odRes As IntelliCAD.EditorInput.PromptDoubleResult = SupExtEditor.ActEdt.GetDouble(odOpts)
              If (odRes.Status = IntelliCAD.EditorInput.PromptStatus.OK) Then
                Dim sOpts1 As New IntelliCAD.EditorInput.PromptKeywordOptions(vbCrLf & "DS> Option:")
                sOpts1.Keywords.Add("Begin")
                sOpts1.Keywords.Add("End")
                sOpts1.Keywords.Default = CStr(SupExt.RegGetValue("MapWorks", "PipSegPrp", "SlpFix", "Begin"))
                Dim sPOR1 As IntelliCAD.EditorInput.PromptResult = SupExtEditor.ActEdt.GetKeywords(sOpts1)
                If (sPOR1.Status = IntelliCAD.EditorInput.PromptStatus.OK) Then

                  SupExt.RegPutValue("MapWorks", "PipSegPrp", "NewSlp", odRes.Value)
                  SupExt.RegPutValue("MapWorks", "PipSegPrp", "SlpFix", sPOR1.StringResult)

                  ' The slope is read as a percentage, so an entry of 1 becomes a rate of 0.01 of
                  ' plan length.
                  Dim Pcnt As Double = DotNetSupp.GenDouble.DivideBy(odRes.Value, 100.0)

                  For Each aid As ObjectId In aids
                    ' The pipe falls from its begin to its end by the slope over its plan length,
                    ' the fixed end keeping its elevation: a slope of 1 on a pipe 400 long with
                    ' Begin fixed at 100.5 puts its end at 96.5.
                    Dim mlin As Mline = aid.GetObject(OpenMode.ForWrite)
                    ' The fall is the rate times the distance between the multiline's first two
                    ' vertices.
                    Dim fal As Double = Pcnt * SupExtMath.Distance(mlin.VertexAt(0), mlin.VertexAt(1), False)
                    ' The fixed end's key, BEGELV or ENDELV, must be present and numeric, because
                    ' reading a missing key from the dictionary throws.
                    Dim xda As Dictionary(Of String, String) = SupExtEntity.GetExtended(mlin, "DSMW_XDATA")
                    If sPOR1.StringResult = "Begin" Then
                      xda("ENDELV") = (CDbl(xda("BEGELV")) - fal).ToString
                    Else
                      xda("BEGELV") = (CDbl(xda("ENDELV")) + fal).ToString
                    End If
                    SupExtEntity.SetExtended(mlin, xda, "DSMW_XDATA")
                  Next

                End If
              End If

          End Select

          aTrans.Commit()

        End Using
      End If
    End If

  End Sub

End Module
