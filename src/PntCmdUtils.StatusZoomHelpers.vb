' Adds editor commands for survey points in the drawing. Status reports which point numbers are
' used and which are free. TransCmd feeds stored coordinates to the active command as typed input.
' ZoomTo repeatedly looks up points by number and zooms to them or to all of them. Each command
' opens a transaction on the active database, reads points through Points, and writes its results
' with SupExtEditor.EchoString.
Option Explicit On
Option Infer Off
Option Strict On

Imports BricscadDb = Teigha.DatabaseServices
Imports IntelliCAD.ApplicationServices
Imports IntelliCAD.EditorInput
Imports Teigha.Geometry
Imports DotNetSupp

Partial Public Module PntCmdUtils

   ''' <summary>
   ''' Reports the used point-number range and its complement, with the free range running from 1 up
   ''' to Integer.MaxValue.
   ''' </summary>
   Public Sub Status()
      Dim UsedList As List(Of String)
      Dim UsedMax As Integer
      Dim FreeList As List(Of String)
      Dim NumCtr As Integer

      SupExtEditor.SetCommandHelp(SupExtEditor.ActEdt, "")

      Dim UsedStr As String = "(No Points)"
      Dim FreeStr As String = "(All Points)"
      Dim AllRange As String = String.Empty

      ' GroupRange is read inside a transaction because it queries the database, and the
      ' transaction is committed as soon as the string is in hand.
      Using AppTran As BricscadDb.Transaction = SupExtDatabase.ActDbs.TransactionManager.StartTransaction()
         AllRange = Points.GroupRange("_All Points")
         AppTran.Commit()
      End Using

      If GenStrings.IsValid(AllRange) Then
         UsedList = Points.RangeList(AllRange)
         ' Takes the last entry of the expanded list as the highest used number, and builds the
         ' free list only up to that number.
         UsedMax = CInt(UsedList(UsedList.Count - 1))

         FreeList = New List(Of String)(UsedMax)
         For NumCtr = 1 To UsedMax
            FreeList.Add(CStr(NumCtr))
         Next
         For Each PntNum As String In UsedList
            ' Each used number goes through ToInteger and back to text so that it matches the
            ' plain "1", "2", … entries in FreeList. Removing a number that is not in the list
            ' leaves the list unchanged.
            FreeList.Remove(CStr(GenStrings.ToInteger(PntNum)))
         Next

         UsedStr = AllRange
         ' For example, used "1-3,5" gives UsedMax 5 and FreeList {4}, so FreeStr becomes the
         ' range text for 4, then a comma, then "6-2147483647".
         FreeStr = CStr(IIf(FreeList.Count > 0, Points.RangeString(FreeList) & ",", ""))
         FreeStr = FreeStr & Format(UsedMax + 1, "") & "-" & Integer.MaxValue.ToString
         If FreeList.Count = 0 Then FreeStr = FreeStr.Replace(",", "")
      End If


      SupExtEditor.EchoString(SupExtEditor.ActEdt, "GALRALIX> Used: " & UsedStr, True)
      SupExtEditor.EchoString(SupExtEditor.ActEdt, "GALRALIX> Free: " & FreeStr, True)

   End Sub

   ''' <summary>
   ''' Sends each chosen point to the running command as if its coordinates were typed. NumDim 3
   ''' sends X,Y,Z and any other value sends X,Y.
   ''' </summary>
   Public Sub TransCmd(ByVal NumDim As Integer)
      Dim PntNamRes As PromptResult
      Dim PntNamOpts As New PromptStringOptions(vbCrLf & "GALRALIX> Point Number(s):")
      Dim ReadList As List(Of SurveyPoint)

      PntNamRes = SupExtEditor.ActEdt.GetString(PntNamOpts)
      If PntNamRes.Status = PromptStatus.OK Then
         Using AppTran As BricscadDb.Transaction = SupExtDatabase.ActDbs.TransactionManager.StartTransaction()

            ReadList = Points.GetList(Points.RangeList(PntNamRes.StringResult))
            If ReadList.Count > 0 Then
               ' Activates the editor window by its caption before the coordinates are sent.
               AppActivate(SupExtEditor.Caption(SupExtEditor.ActEdt))
               For Each ReadPnt As SurveyPoint In ReadList
                  Dim ReadStr As String = ""
                  ReadStr &= ReadPnt.Location.X.ToString & ","
                  ReadStr &= ReadPnt.Location.Y.ToString
                  ReadStr &= CStr(IIf(NumDim = 3, "," & ReadPnt.Location.Z.ToString, ""))
                  ' The line feed ends each coordinate entry, so a point at (100,200,5) with
                  ' NumDim 2 is sent as "100,200" followed by Enter.
                  ReadStr &= vbLf
                  SupExtEditor.SendCommand(SupExtEditor.ActEdt, ReadStr, False, True, False)
               Next
            End If

            AppTran.Commit()
         End Using
      End If

   End Sub

   ''' <summary>
   ''' Loops on prompts until the input is empty or the prompt is not OK. The transaction stays open
   ''' for the whole loop.
   ''' </summary>
   Public Sub ZoomTo()
      Dim PntNamRes As PromptResult
      Dim PntNamOpts As PromptStringOptions
      Dim EndFlag As Boolean
      Dim PntList As List(Of SurveyPoint)
      Dim PntWork As SurveyPoint

      SupExtEditor.SetCommandHelp(SupExtEditor.ActEdt, "")
      Using AppTran As BricscadDb.Transaction = SupExtDatabase.ActDbs.TransactionManager.StartTransaction()
         SupExtEditor.EchoString(SupExtEditor.ActEdt, "GALRALIX> Collecting Points ... ", False)
         ' Every point is loaded once before the loop, and each later lookup searches this list.
         PntList = Points.GetAll()
         SupExtEditor.EchoString(SupExtEditor.ActEdt, "GALRALIX> Collecting Points ... Done.", True)
         If PntList.Count > 0 Then
            EndFlag = False
            While Not EndFlag
               PntNamOpts = New PromptStringOptions(vbCrLf & "GALRALIX> Point ID: ")
               PntNamRes = SupExtEditor.ActEdt.GetString(PntNamOpts)
               If PntNamRes.Status = PromptStatus.OK Then
                  If PntNamRes.StringResult.Length > 0 Then
                     ' "*" zooms to a box around every point. Any other text is treated as a point
                     ' number.
                     If PntNamRes.StringResult = "*" Then
                        Dim AllExtents As BricscadDb.Extents3d = New BricscadDb.Extents3d()
                        For Each PntLoop As SurveyPoint In PntList
                           AllExtents.AddPoint(PntLoop.Location)
                        Next
                        SupExtEditor.ZoomWindow(SupExtEditor.ActEdt, AllExtents.MinPoint, AllExtents.MaxPoint, 0.05F)
                     Else
                        ' A new SurveyPoint stands for "not found". The match is an exact string
                        ' comparison on Point, and the search stops at the first hit.
                        PntWork = New SurveyPoint()
                        For Each PntTest As SurveyPoint In PntList
                           If PntTest.Point.Equals(PntNamRes.StringResult) Then
                              PntWork = PntTest
                              Exit For
                           End If
                        Next
                        If PntWork.IsValid Then
                           ' The current VIEWSIZE is passed so that the view is re-centred on the
                           ' point without changing the zoom height.
                           SupExtEditor.ZoomCenter(SupExtEditor.ActEdt, PntWork.Location, CDbl(Core.Application.GetSystemVariable("VIEWSIZE")))
                           SupExtEditor.EchoString(SupExtEditor.ActEdt,
                                                String.Format("Point {0}  N:{1}  E:{2}  Z:{3}  D:{4}",
                                                PntWork.Point,
                                                PntWork.Northing,
                                                PntWork.Easting,
                                                PntWork.Elevation,
                                                PntWork.RawDescription), True)
                        Else
                           SupExtEditor.EchoString(SupExtEditor.ActEdt, "GALRALIX> Point (" & PntNamRes.StringResult & ") Not Found !!!", True)
                        End If
                     End If
                  Else
                     EndFlag = True
                  End If
               Else
                  EndFlag = True
               End If
            End While
         Else
            SupExtEditor.EchoString(SupExtEditor.ActEdt, "GALRALIX> No Points Found in Drawing !!!", True)
         End If
         AppTran.Commit()
      End Using

   End Sub

   ''' <summary>
   ''' Orders duplicate records by KeyStr and then by numeric point number. With equal keys, "10"
   ''' sorts after "9" because the numbers are compared as integers, not as text.
   ''' </summary>
   Private Function DupRecComp(ByVal RecOne As DupRecType, ByVal RecTwo As DupRecType) As Integer

      If RecOne.KeyStr = RecTwo.KeyStr Then
         If GenStrings.ToInteger(RecOne.PntNam) > GenStrings.ToInteger(RecTwo.PntNam) Then
            DupRecComp = 1
         ElseIf GenStrings.ToInteger(RecOne.PntNam) < GenStrings.ToInteger(RecTwo.PntNam) Then
            DupRecComp = -1
         Else
            DupRecComp = 0
         End If
      Else
         ' Key strings use VB's default binary string comparison, so the ordering is
         ' case-sensitive.
         If RecOne.KeyStr > RecTwo.KeyStr Then
            DupRecComp = 1
         ElseIf RecOne.KeyStr < RecTwo.KeyStr Then
            DupRecComp = -1
         Else
            DupRecComp = 0
         End If
      End If

   End Function

   ''' <summary>
   ''' Holds one record for duplicate handling: a comparison key, the point number, and the drawing
   ''' object it refers to.
   ''' </summary>
   Private Structure DupRecType
      Public KeyStr As String
      Public PntNam As String
      Public PntOid As BricscadDb.ObjectId
   End Structure

   ''' <summary>
   ''' Prints the inverse between two points: bearing, azimuth, the two distances, coordinate
   ''' deltas, and slope as percent, degrees and run-to-rise ratio.
   ''' </summary>
   Private Sub InverseMiddle(ByVal BegPnt As Point3d, ByVal EndPnt As Point3d)
      Dim HrzAzi As Double
      Dim HrzDst As Double
      Dim TotDst As Double
      Dim DeltaZ As Double
      Dim RunDst As Double
      Dim SlpPct As Double
      Dim SlpAng As Double
      Dim SlpRat As Double

      HrzAzi = SupExtMath.Azimuth(BegPnt, EndPnt)
      HrzDst = SupExtMath.Distance(BegPnt, EndPnt, False)
      TotDst = SupExtMath.Distance(BegPnt, EndPnt, True)
      DeltaZ = EndPnt.Z - BegPnt.Z
      RunDst = SupExtMath.Distance(BegPnt, EndPnt, False)
      ' A zero run gives 0 instead of dividing by zero. SlpRat does the same for zero rise.
      SlpPct = CDbl(IIf(RunDst > 0, DeltaZ / RunDst * 100, 0))
      ' With a run of 5 and DeltaZ of 1, the results are 20%, about 11.3099° and 5:1. SlpRat uses
      ' absolute values, so its sign never depends on direction.
      SlpAng = CDbl(IIf(RunDst > 0, GenConvert.Rad2Deg(Math.Atan(DeltaZ / RunDst)), 0))
      SlpRat = CDbl(IIf(DeltaZ <> 0, Math.Abs(RunDst) / Math.Abs(DeltaZ), 0))
      SupExtEditor.EchoString(SupExtEditor.ActEdt, String.Format("  BR:{0:F4}  HD:{1:F4}", GenFormat.FmtBearing(HrzAzi, 0, 0), HrzDst), True)
      SupExtEditor.EchoString(SupExtEditor.ActEdt, String.Format("  AZ:{0:F4}  SD:{1:F4}", GenFormat.FmtDmsAng(HrzAzi, 0), TotDst), True)
      SupExtEditor.EchoString(SupExtEditor.ActEdt, String.Format("  DX:{0:F4}  DY:{1:F4}  DZ:{2:F4}", EndPnt.X - BegPnt.X, EndPnt.Y - BegPnt.Y, EndPnt.Z - BegPnt.Z), True)
      SupExtEditor.EchoString(SupExtEditor.ActEdt, String.Format("  SL:{0:F4}%, {1:F4}°, {2:F4}:1", SlpPct, SlpAng, SlpRat), True)
   End Sub

   ''' <summary>
   ''' Echoes a point's northing as Y and easting as X, then Z, each with four decimals.
   ''' </summary>
   Private Sub InversePoint(ByVal PntNam As String, ByVal PntLoc As Point3d)
      SupExtEditor.EchoString(SupExtEditor.ActEdt, String.Format("{0}  N:{1:F4}  E:{2:F4}  Z:{3:F4}", PntNam, PntLoc.Y, PntLoc.X, PntLoc.Z), True)
   End Sub

End Module
