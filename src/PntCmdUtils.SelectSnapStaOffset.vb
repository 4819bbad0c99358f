' Provides interactive survey-point commands: picking points by one of several criteria, setting
' the next point number, drawing a closed 3D polyline through a hull of picked points, moving
' points onto linework, and feeding a station/offset location to the editor as typed input. Each
' command wraps its work in a transaction on the active database and commits it even when a prompt
' is cancelled. Prompt defaults are read from and written back to registry values under
' "MapWorks", so the last answer becomes the next default. Results leave through shared helpers:
' SetSelection for found ids, Points.Relocate for moved points and SendCommand for coordinates.
Option Explicit On

Imports Teigha.DatabaseServices
Imports Teigha.Geometry
Imports IntelliCAD.EditorInput
Imports DotNetSupp

Imports TorneTix.SupExtPoint3d
Imports TorneTix.SupExtPoint2d
Imports TorneTix.SupExtPntCollection
Imports TorneTix.ComSections
Imports TorneTix.SupExtMath

Partial Public Module PntCmdUtils

  ''' <summary>
  ''' Loads every survey point once, asks for one filter mode, collects matching ObjectIds into Ids,
  ''' then makes them the editor's selection and reports the count. Only the chosen branch runs; a
  ''' cancelled prompt leaves Ids empty and still reports zero.
  ''' </summary>
  Public Sub Selects()

    SetCommandHelp(ActEdt, "")

    Dim ThisFunc As String = "PntInqSel"

    Using T As Transaction = ActDbs.TransactionManager.StartTransaction()

      EchoString(ActEdt, "DS> Collecting Points ... ")
      GenSystem.DoEvents()
      ' Pnts is the shared working list for every branch; only the Alignment branch shrinks it.
      Dim Pnts As List(Of SurveyPoint) = Points.GetAll
      EchoString(ActEdt, "DS> Collecting Points ... Done.", True)
      GenSystem.DoEvents()

      If Pnts.Count > 0 Then

        Dim Ids As New List(Of ObjectId)

        Dim POps As New PromptKeywordOptions(vbNewLine & "DS> Option ")
        With POps
          .Keywords.Add("Alignment")
          .Keywords.Add("Duplicate")
          .Keywords.Add("Number")
          .Keywords.Add("Rawdesc")
          .Keywords.Add("Fulldesc")
          .Keywords.Add("Elevation")
          .Keywords.Add("Surface")
          .AllowNone = False
          ' The literal key "PntInqSel" matches ThisFunc, so every setting of this command sits
          ' under the same registry section.
          .Keywords.Default = GenRegistry.RegGetValue(
            "MapWorks", "PntInqSel", "DefMth", "Number")
        End With
        Dim PRes As PromptResult = ActEdt.GetKeywords(POps)
        If PRes.Status = PromptStatus.OK Then
          ' The mode is saved as soon as it is chosen, so it becomes the default even if a later
          ' prompt in that branch is cancelled.
          GenRegistry.RegPutValue("MapWorks", "PntInqSel", "DefMth", PRes.StringResult)
          Select Case PRes.StringResult
            Case "Alignment"
              EchoString(ActEdt, "DS> Select Alignments to process ...", True)
              Dim Alis As List(Of ObjectId) = Alignments.SelectAlignments()
              If Alis.Count > 0 Then
                Dim DOps As New PromptDistanceOptions(vbNewLine & "DS> Distance Tolerance:")
                ' A tolerance of 0.1 is used until the user has entered one.
                DOps.DefaultValue = CDbl(GenRegistry.RegGetValue("MapWorks", ThisFunc, "DisTol", 0.1))
                Dim DRes As PromptDoubleResult = ActEdt.GetDistance(DOps)
                If DRes.Status = PromptStatus.OK Then
                  GenRegistry.RegPutValue("MapWorks", ThisFunc, "DisTol", DRes.Value)
                  Dim ST As Date = Now
                  EchoString(ActEdt, "DS> Evaluating Alignments ... ")
                  GenSystem.DoEvents()
                  For Each AId As ObjectId In Alis
                    ' Loc tracks each point's index in Pnts, so Ndl can record which entries
                    ' matched this alignment.
                    Dim Loc As Integer = 0
                    Dim Ndl As New List(Of Integer)
                    Dim AInf As Alignments.AlignInfo = Alignments.GetInfo(AId)
                    SetStatus(ActEdt, AInf.AliNam)
                    For Each P As SurveyPoint In Pnts
                      Dim Station As Double
                      Dim Offset As Double
                      ' Coordinates are passed Y first, then X. Points for which StationOffset
                      ' returns False are skipped.
                      If Alignments.StationOffset(AInf.HorOid, P.Location.Y, P.Location.X, Station, Offset) Then
                        ' The side of the alignment is ignored: with tolerance 0.1, offsets of
                        ' -0.08 and 0.08 both pass, 0.12 does not.
                        If Math.Abs(Offset) <= DRes.Value Then
                          Ids.Add(P.ObjectId)
                          Ndl.Add(Loc)
                        End If
                      End If
                      Loc += 1
                    Next
                    ' Matched points are removed so later alignments do not test or add them
                    ' again, which keeps Ids free of repeats across alignments.
                    If Ndl.Count > 0 Then
                      Ndl.Sort()
                      ' Removal must run from the highest index down; for Ndl [2, 5], removing 5
                      ' first leaves index 2 still pointing at the intended point, while removing
                      ' 2 first would shift the other match to index 4.
                      Ndl.Reverse()
                      For Each Dlx As Integer In Ndl
                        Pnts.RemoveAt(Dlx)
                      Next
                    End If
                    SetStatus(ActEdt, "")
                  Next
                  EchoString(ActEdt, "DS> Evaluating Alignments ... " & _
                    Now.Subtract(ST).TotalSeconds.ToString("0.0000 Seconds"), True)
                  GenSystem.DoEvents()
                End If
              End If
            Case "Duplicate"
              'Check for duplicates
              Dim DMsgs As New List(Of String)
              Dim Db As Database = IntelliCAD.ApplicationServices.Core.Application.DocumentManager.MdiActiveDocument.Database
              ' Every pair is compared, so cost grows with the square of the point count. Names
              ' are compared in upper case, so "a1" and "A1" count as duplicates.
              For Each P1 As SurveyPoint In Pnts
                ' DMsgs holds names already reported, so later members of a duplicate group skip
                ' the inner scan and each name is echoed once.
                If Not DMsgs.Contains(P1.Point.ToUpper) Then
                  For Each P2 As SurveyPoint In Pnts
                    If Not (P1.ObjectId = P2.ObjectId) Then
                      If P1.Point.ToUpper = P2.Point.ToUpper Then
                        ' A temporary vector is drawn between the two clashing locations for every
                        ' matching pair found.
                        GrDraw(P1.Location, P2.Location, 1, True)
                        If DMsgs.Contains(P1.Point.ToUpper) = False Then
                          EchoString(ActEdt, "DS> Point Number [" & P1.Point & "] Appears Duplicated !!!", True)
                          DMsgs.Add(P1.Point.ToUpper)
                          If Not Ids.Contains(P1.ObjectId) Then Ids.Add(P1.ObjectId)
                        End If
                        ' Both members of every clashing pair end up selected, with the Contains
                        ' checks keeping each ObjectId in Ids once.
                        If Not Ids.Contains(P2.ObjectId) Then Ids.Add(P2.ObjectId)
                      End If
                    End If
                  Next
                End If
              Next
            Case "Number"
              Dim NOps1 As New PromptStringOptions(vbNewLine & "DS> Begin Number: ")
              Dim NRes1 As PromptResult = ActEdt.GetString(NOps1)
              If NRes1.Status = PromptStatus.OK Then
                Dim NOps2 As New PromptStringOptions(vbNewLine & "DS> Ending Number: ")
                Dim NRes2 As PromptResult = ActEdt.GetString(NOps2)
                If NRes2.Status = PromptStatus.OK Then
                  For Each P3 As SurveyPoint In Pnts
                    ' Points whose number is not numeric are ignored. The range is inclusive:
                    ' begin 10 and end 20 picks 10, 15 and 20; a begin larger than the end picks
                    ' nothing.
                    If IsNumeric(P3.Point) Then
                      If GenStrings.ToInteger(P3.Point) >= GenStrings.ToInteger(NRes1.StringResult) AndAlso _
                        GenStrings.ToInteger(P3.Point) <= GenStrings.ToInteger(NRes2.StringResult) Then Ids.Add(P3.ObjectId)
                    End If
                  Next
                End If
              End If
            Case "Rawdesc"
              Dim DOps As New PromptStringOptions(vbNewLine & "DS> Raw Description Match: ")
              Dim DRes As PromptResult = ActEdt.GetString(DOps)
              If DRes.Status = PromptStatus.OK Then
                For Each P4 As SurveyPoint In Pnts
                  ' Like uses Visual Basic pattern syntax (* ? # and [ ] lists), so text without
                  ' wildcards must match the whole description; letter case handling follows the
                  ' Option Compare setting.
                  If P4.RawDescription Like DRes.StringResult Then Ids.Add(P4.ObjectId)
                Next
              End If
            Case "Fulldesc"
              Dim DOps As New PromptStringOptions(vbNewLine & "DS> Full Description Match: ")
              Dim DRes As PromptResult = ActEdt.GetString(DOps)
              If DRes.Status = PromptStatus.OK Then
                For Each P5 As SurveyPoint In Pnts
                  ' Same pattern match as the raw description branch, applied to the full
                  ' description.
                  If P5.FullDescription Like DRes.StringResult Then Ids.Add(P5.ObjectId)
                Next
              End If
            Case "Elevation"
              Dim EOps As New PromptDoubleOptions(vbNewLine & "DS> Minimum Elevation:")
              ' If a default is taken, Double.MinValue and Double.MaxValue leave that side of the
              ' range open, so accepting both defaults picks every point.
              EOps.DefaultValue = Double.MinValue
              Dim ERes As PromptDoubleResult = ActEdt.GetDouble(EOps)
              If ERes.Status = PromptStatus.OK Then
                Dim EOps2 As New PromptDoubleOptions(vbNewLine & "DS> Maximum Elevation:")
                EOps2.DefaultValue = Double.MaxValue
                Dim ERes2 As PromptDoubleResult = ActEdt.GetDouble(EOps2)
                If ERes2.Status = PromptStatus.OK Then
                  For Each P6 As SurveyPoint In Pnts
                    ' Both bounds are inclusive.
                    If P6.Elevation >= ERes.Value AndAlso P6.Elevation <= ERes2.Value Then Ids.Add(P6.ObjectId)
                  Next
                End If
              End If
            Case "Surface"
              Dim SInfo As Surfaces.SurfaceInfo = Surfaces.EditorSelect()
              If SInfo.ValRes Then
                Dim KOps As New PromptKeywordOptions(vbNewLine & "DS> Select:")
                KOps.Keywords.Add("Above")
                KOps.Keywords.Add("Below")
                KOps.Keywords.Add("Equal")
                KOps.Keywords.Default = CStr(GenRegistry.RegGetValue(
                  "MapWorks", ThisFunc, "SurMth", "Above"))
                Dim KRes As PromptResult = ActEdt.GetKeywords(KOps)
                If KRes.Status = PromptStatus.OK Then
                  ' The comparison mode is saved before the points are tested, so it persists even
                  ' when nothing matches.
                  GenRegistry.RegPutValue("MapWorks", ThisFunc, "SurMth", KRes.StringResult)
                  For Each P7 As SurveyPoint In Pnts
                    Dim IsMatch As Boolean = False
                    Dim Ele As Double = Surfaces.ElevAtPoint(P7.Location, SInfo.SurNam)
                    ' A sampled value at or below -9999.0 is treated as no elevation at that
                    ' location, leaving IsMatch False for that point.
                    If Ele > -9999.0 Then
                      Select Case KRes.StringResult
                        Case "Above"
                          ' "Above" compares the surface elevation against the point: it matches
                          ' when the surface value is greater than the point's elevation; "Below"
                          ' is the reverse.
                          IsMatch = (Ele > P7.Elevation)
                        Case "Below"
                          IsMatch = (Ele < P7.Elevation)
                        Case "Equal"
                          ' Equal allows a difference of up to 0.001 either way.
                          IsMatch = GenDouble.FuzzEqual(Ele, P7.Elevation, 0.001)
                      End Select
                    End If
                    If IsMatch Then Ids.Add(P7.ObjectId)
                  Next
                End If
              End If

          End Select

        End If

        ' The selection is only replaced when something matched; an empty result leaves the
        ' current selection alone.
        If Ids.Count > 0 Then
          SetSelection(ActEdt, Ids)
        End If

        EchoString(ActEdt, String.Format("DS> Total of [{0}] Points Found/Selected.", Ids.Count), True)

      Else

        EchoString(ActEdt, "DS> No Points Found !!!", True)

      End If

      ' Nothing is written to the drawing here; the commit just closes the transaction normally.
      T.Commit()

    End Using

  End Sub
  ''' <summary>
  ''' Prompts for the next point number, offering the current value from Points.GetNext so Enter
  ''' keeps it unchanged. Zero and negative numbers are refused by the prompt itself.
  ''' </summary>
  Public Sub SetNext()
    SetCommandHelp(ActEdt, "")
    Using T As Transaction = ActDbs.TransactionManager.StartTransaction()
      Dim IOps As New PromptIntegerOptions(vbNewLine & "DS> Set Number: ")
      With IOps
        .AllowZero = False
        .AllowNegative = False
        .DefaultValue = Points.GetNext
        .UseDefaultValue = True
      End With
      Dim IRes As PromptIntegerResult = ActEdt.GetInteger(IOps)
      If IRes.Status = PromptStatus.OK Then
        Points.SetNext(IRes.Value)
      End If
      T.Commit()
    End Using
  End Sub
  ''' <summary>
  ''' Builds a hull of the picked point locations with the chosen method and appends it to model
  ''' space as one closed 3D polyline.
  ''' </summary>
  Public Sub Shrink()

    SetCommandHelp(ActEdt, "")

    Using T As Transaction = ActDbs.TransactionManager.StartTransaction()
      ' Model space is opened for write before any prompt, since the new polyline is appended to
      ' it later in the same transaction.
      Dim MS As BlockTableRecord = ModelSpace(ActDbs, OpenMode.ForWrite)
      Dim PList As List(Of SurveyPoint) = Points.SelectPoints("")
      If PList.Count > 0 Then
        Dim CMOps As New PromptKeywordOptions(vbNewLine & "DS> Method ")
        CMOps.Keywords.Add("Graham")
        CMOps.Keywords.Add("Jarvis")
        ' Method choice is kept under the "PntDrwWrp" section, separate from this module's other
        ' commands.
        CMOps.Keywords.Default = CStr(GenRegistry.RegGetValue("MapWorks", "PntDrwWrp", "ConMth", "Graham"))
        Dim CMRes As PromptResult = ActEdt.GetKeywords(CMOps)
        If CMRes.Status = PromptStatus.OK Then
          GenRegistry.RegPutValue("MapWorks", "PntDrwWrp", "ConMth", CMRes.StringResult)
          Dim ST As Date = Now
          EchoString(ActEdt, "DS> Processing Selected Points ... ")
          GenSystem.DoEvents()
          Dim PtsAll As List(Of Point3d) = PointList.Locations(PList)
          Dim PtsHul As List(Of Point3d) = New List(Of Point3d)
          If CMRes.StringResult = "Graham" Then
            PtsHul = HullGraham(PtsAll)
          ElseIf CMRes.StringResult = "Jarvis" Then
            PtsHul = HullJarvis(PtsAll)
          End If
          ' A hull with fewer than two vertices is not drawn.
          If PtsHul.Count >= 2 Then
            ' The True argument closes the polyline back to its first vertex. Disposing the
            ' wrapper after AddNewlyCreatedDBObject leaves the entity owned by the transaction and
            ' database.
            Using PL As New Polyline3d(Poly3dType.SimplePoly, SupExtPntCollection.ToCollection(PtsHul), True)
              PL.SetDatabaseDefaults()
              MS.AppendEntity(PL)
              T.AddNewlyCreatedDBObject(PL, True)
            End Using
          End If
          EchoString(ActEdt, "DS> Processing Selected Points ... " & _
            Now.Subtract(ST).TotalSeconds.ToString("0.000 Seconds"), True)
          GenSystem.DoEvents()
        End If
      End If
      T.Commit()

    End Using


  End Sub
  ''' <summary>
  ''' Moves picked points onto linework by one of three methods, collects the moved ones in RelLst
  ''' and writes them back in one call to Points.Relocate. Each method changes only X and Y; the
  ''' point's own elevation is kept.
  ''' </summary>
  Public Sub Snap()

    SetCommandHelp(ActEdt, "")

    Dim ThisFunc As String = "PntEdtSnp"

    Using T As Transaction = ActDbs.TransactionManager.StartTransaction()

      EchoString(ActEdt, "DS> Select Points to Process ...", True)
      Dim PList As List(Of SurveyPoint) = Points.SelectPoints("")
      If PList.Count > 0 Then

        EchoString(ActEdt, "DS> Total of (" & PList.Count.ToString & ") Points Selected.", True)

        Dim SOps As New PromptKeywordOptions(vbNewLine & "DS> Method ")
        SOps.Keywords.Add("Line")
        SOps.Keywords.Add("Osnap")
        SOps.Keywords.Add("Samples")
        SOps.Keywords.Default = CStr(GenRegistry.RegGetValue("MapWorks", ThisFunc, "SnpMth", "Line"))
        Dim SRes As PromptResult = ActEdt.GetKeywords(SOps)
        If SRes.Status = PromptStatus.OK Then
          'Local points Collection
          Dim RelLst As New List(Of SurveyPoint)
          GenRegistry.RegPutValue("MapWorks", ThisFunc, "SnpMth", SRes.StringResult)
          Select Case SRes.StringResult
            Case "Line"
              Dim EOps As New PromptEntityOptions(vbNewLine & "DS> Select Linear Object: ")
              EOps.SetRejectMessage(vbNewLine & "DS> Selection Error !")
              Dim ERes As PromptEntityResult = ActEdt.GetEntity(EOps)
              If ERes.Status = PromptStatus.OK Then
                Dim SelEnt As Entity = ERes.ObjectId.GetObject(OpenMode.ForRead)
                Dim Lin As Curve = TryCast(SelEnt, Curve)
                If Not Lin Is Nothing Then
                  For Each P0 As SurveyPoint In PList
                    ' Passing True extends the curve, so a point beyond an end is projected onto
                    ' the curve's extension rather than onto its endpoint.
                    Dim Cp As Point3d = Lin.GetClosestPointTo(P0.Location, True)
                    P0.Location = New Point3d(Cp.X, Cp.Y, P0.Elevation)
                    RelLst.Add(P0)
                  Next
                Else
                  EchoString(ActEdt, "DS> Linear Object > Curve Error !!!", True)
                End If
              End If
            Case "Osnap"
              For Each P1 As SurveyPoint In PList
                ' Each point is snapped using the current object snap settings at its own
                ' location.
                Dim Osp As Point3d = GetOsnap(ActEdt, P1.Location, "", True)
                ' Points with no snap found are left out of RelLst and not moved.
                If Osp.IsValid Then
                  P1.Location = New Point3d(Osp.X, Osp.Y, P1.Elevation)
                  RelLst.Add(P1)
                End If
              Next
            Case "Samples"
              Dim AInf As Alignments.AlignInfo = Alignments.SelectAlignment
              If AInf.HorOid.IsValid Then
                ' Sample lines belong to a named series on the alignment; an invalid name ends the
                ' command without moving anything.
                Dim SerN As String = ChooseSeriesName(AInf.HorOid)
                If GenStrings.IsValid(SerN) Then
                  Dim DOps As New PromptDistanceOptions(vbNewLine & "DS> Distance Tolerance:")
                  ' The tolerance starts at 1.0 here, separate from the 0.1 stored for the
                  ' selection command under its own section.
                  DOps.DefaultValue = CDbl(GenRegistry.RegGetValue("MapWorks", ThisFunc, "DisTol", 1.0))
                  Dim DRes As PromptDoubleResult = ActEdt.GetDistance(DOps)
                  If DRes.Status = PromptStatus.OK Then
                    GenRegistry.RegPutValue("MapWorks", ThisFunc, "DisTol", DRes.Value)
                    Dim SIds As Dictionary(Of Double, ObjectId) = ComSections.GetSampleIds(AInf.HorOid, SerN, False)
                    If SIds.Count > 0 Then
                      For Each ST As KeyValuePair(Of Double, ObjectId) In SIds
                        Dim SPts As List(Of Point3d) = GetSamplePoints(ST.Value, False)
                        ' Each sample line is reduced to a straight 2D segment from its first to
                        ' its last point, so intermediate vertices do not affect the projection.
                        Using L As New LineSegment2d(SupExtPoint3d.First(SPts).To2D, SupExtPoint3d.Last(SPts).To2D)
                          ' PList is not reduced, so a point within tolerance of several sample
                          ' lines is moved by each in turn, tested from its latest position, and
                          ' added to RelLst once per match.
                          For Each P In PList
                            Using CP As PointOnCurve2d = L.GetClosestPointTo(P.Location.To2D)
                              ' Only points within the entered distance of their projection are
                              ' moved; farther points stay put.
                              If Distance(P.Location, CP.Point.To3D, False) <= DRes.Value Then
                                P.Location = New Point3d(CP.Point.X, CP.Point.Y, P.Elevation)
                                RelLst.Add(P)
                              End If
                            End Using
                          Next
                        End Using
                      Next
                    Else
                      EchoString(ActEdt, "DS> No Sample Objects Found !!!", True)
                    End If
                  End If
                End If
              End If
          End Select
          ' Moves are written only here, and only for points collected in RelLst. Points rejected
          ' above keep their position.
          If Not Points.Relocate(RelLst) Then
            EchoString(ActEdt, "DS> One or more points were not moved !!!", True)
          End If
        End If
      End If
      T.Commit()
    End Using
  End Sub
  ''' <summary>
  ''' Converts a station and offset on a picked alignment to plan coordinates and sends them as
  ''' typed input, so an active command receives the point. NumDim 3 adds a zero Z value.
  ''' </summary>
  Public Sub StaOffset(ByVal NumDim As Short)

    Dim AInf As Alignments.AlignInfo = Alignments.SelectAlignment()
    If AInf.HorOid.IsValid Then
      Dim Fops As New PromptDoubleOptions(vbNewLine & "DS> Station:")
      Dim Fres As PromptDoubleResult = ActEdt.GetDouble(Fops)
      If Fres.Status = PromptStatus.OK Then
        Dim Oops As New PromptDoubleOptions(vbNewLine & "DS> Offset:")
        Dim Ores As PromptDoubleResult = ActEdt.GetDouble(Oops)
        If Ores.Status = PromptStatus.OK Then
          ' The transaction opens only after both values are entered, so cancelling a prompt
          ' starts nothing.
          Using T As Transaction = ActDbs.TransactionManager.StartTransaction()
            Dim GX As Double = 0 : Dim GY As Double = 0
            ' PointLocation fills Y before X; when it returns False nothing is sent.
            If Alignments.PointLocation(AInf.HorOid, Fres.Value, Ores.Value, GY, GX) Then
              Dim SCmd As String = ""
              ' InvariantCulture forces a period decimal separator so the comma only separates
              ' values: X 1234.5 and Y 678.25 give "1234.5,678.25", then ",0.00" for 3D and a
              ' carriage return to submit.
              SCmd += GX.ToString(System.Globalization.CultureInfo.InvariantCulture) & "," & GY.ToString(System.Globalization.CultureInfo.InvariantCulture)
              SCmd += IIf(NumDim = 3, ",0.00", "")
              SCmd += vbCr
              SendCommand(ActEdt, SCmd, False, True, True)
            End If
            T.Commit()
          End Using
        End If
      End If
    End If
  End Sub

End Module
