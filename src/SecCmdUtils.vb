' Editor commands for cross-section samples along an alignment. They export samples with surface
' elevations to a HEC-RAS geometry text file and import a HEC-RAS GIS export as linework, TIN
' water surfaces, a boundary and levees. They also tag 3D polylines as samples through XData, move
' sample end points, report surface points at offsets, and resize section views. Most commands
' start with SelectAlignment, then EditorSelect for a surface and ChooseSeriesName for a series,
' and fetch that series as a station-keyed dictionary from GetSampleIds. Drawing work happens
' inside a transaction on ActDbs that is committed at the end of its Using block. Prompt choices
' of the extend, export and view commands are stored in the registry and offered as defaults the
' next time.
Imports System.Windows.Forms
Imports Teigha.DatabaseServices
Imports Teigha.Geometry
Imports DotNetSupp

Imports GizmoEditor = IntelliCAD.EditorInput

''' <summary>
''' The module declares no fields of its own. Its Subs pass state through locals and drawing objects
''' only, and take the editor and the database from ActEdt and ActDbs.
''' </summary>
Module SecCmdUtils

#Region "Section Subs"

    ''' <summary>
    ''' Writes one reach as a HEC-RAS geometry text file. The file holds a header, the alignment as
    ''' a stream centerline with surface elevations, then one CROSS-SECTION block per sample with
    ''' its station, optional bank positions and reach lengths, a 2D cut line and a surface line.
    ''' The bank lines are optional. The command stops without writing anything if the alignment,
    ''' surface or series choice fails, and the save dialog opens only when report lines exist.
    ''' </summary>
    Public Sub HecRasExport()
        '''''''''''''''''''''''''
        ' Initialize Section
        '''''''''''''''''''''''''
        SetCommandHelp(ActEdt, "")
        Dim aliUserData As AlignInfo = SelectAlignment()
        ' An invalid HorOid means the alignment pick gave no object, so the command ends before it
        ' asks for bank lines.
        If Not aliUserData.HorOid.IsValid Then Exit Sub
        '''''''''''''''''''''''''
        ' Select LeftAcrossRiverBankLine 
        '''''''''''''''''''''''''
        Dim lftBankOid As ObjectId = Nothing
        Dim rgtBankOid As ObjectId = Nothing
        ' The filter passes only lightweight polylines (DXF name LWPOLYLINE). Closed ones are
        ' skipped below, so a bank line must be an open polyline.
        Dim objFltr As New List(Of TypedValue)
        EchoString(ActEdt, "DS> Optional Bank Polylines ...", True)
        objFltr.Add(New TypedValue(DxfCode.Start, "LWPOLYLINE"))
        Dim selFltr As New IntelliCAD.EditorInput.SelectionFilter(objFltr.ToArray)
        Dim selRes As GizmoEditor.PromptSelectionResult = ActEdt.GetSelection(selFltr)
        ' Value is Nothing when the selection is cancelled. Both bank ids then stay unset and the
        ' later bank output is skipped, while the export still goes on.
        If selRes.Value IsNot Nothing Then
            Using acTrans As Transaction = ActDbs.TransactionManager.StartTransaction
                For Each objId As ObjectId In selRes.Value.GetObjectIds
                    Dim acPoly As Polyline = objId.GetObject(OpenMode.ForRead)
                    If Not acPoly.Closed Then
                        Dim mySta As Double = 0
                        Dim myOfs As Double = 0
                        Dim myTot As Double = 0
                        ' Each vertex is projected on the alignment with StationOffset, which
                        ' takes Y before X, and its signed offset is summed. Example: offsets -4,
                        ' -6 and -5 add up to -15, so the line becomes the left bank.
                        For myInd As Integer = 0 To acPoly.NumberOfVertices - 1
                            Dim myPnt As Point2d = acPoly.GetPoint2dAt(myInd)
                            Alignments.StationOffset(aliUserData.HorOid, myPnt.Y, myPnt.X, mySta, myOfs)
                            myTot += myOfs
                        Next
                        ' A bank line is put on a side by the sign of its summed vertex offsets: a
                        ' negative total goes to the left (lftBankOid), anything else to the right.
                        ' With several lines on one side, the last one selected wins.
                        If myTot < 0 Then
                            lftBankOid = acPoly.ObjectId
                        Else
                            rgtBankOid = acPoly.ObjectId
                        End If
                    End If
                Next
                ' The committed transaction only read objects, so the drawing does not change. The
                ' bank ObjectIds stay usable and are opened again in the transaction that follows.
                acTrans.Commit()
            End Using
        End If

        '''''''''''''''''''''''''
        ' Get Surface
        '''''''''''''''''''''''''
        Using acTrans As Transaction = ActDbs.TransactionManager.StartTransaction
            ' The surface pick runs inside the transaction that stays open until the end of the
            ' command. The bank polylines opened later with GetObject therefore belong to it.
            Dim surInfo As SurfaceInfo = EditorSelect()
            If surInfo.ValRes Then
                '''''''''''''''''''''''''
                ' Select LeftAcrossRiverBankLine 
                ' Look for Series Name
                '''''''''''''''''''''''''
                Dim seriesName As String = ChooseSeriesName(aliUserData.HorOid)
                If GenStrings.IsValid(seriesName) Then
                    Dim lstRpt As New List(Of String)
                    '''''''''''''''''''''''''
                    ' Surface Elevation is Starting Elevation
                    '''''''''''''''''''''''''
                    Dim startOfAlignmentElevation As Double = ElevAtPoint(aliUserData.BegPnt, surInfo.SurNam)
                    Dim endOfAlignmentElevation As Double = ElevAtPoint(aliUserData.EndPnt, surInfo.SurNam)
                    ' Elevations at the alignment's start and end points decide the direction.
                    ' Example: a start at 120.0 and an end at 125.0 give isReversed True, so the
                    ' banks are swapped, GetSampleIds receives True and every section's point
                    ' lists are reversed further on. Equal elevations keep the direction as drawn.
                    Dim isReversed As Boolean = (endOfAlignmentElevation > startOfAlignmentElevation)
                    'Reverse Bank Line
                    If isReversed Then
                        ' The sides were assigned from offsets against the alignment as drawn.
                        ' Swapping keeps left and right in step with the reversed section
                        ' direction used for output.
                        GenSystem.SwapWith(lftBankOid, rgtBankOid)
                    End If
                    '''''''''''''''''''''''''
                    ' Get All Samples Based on Series
                    '''''''''''''''''''''''''
                    Dim secLst As Dictionary(Of Double, ObjectId) = GetSampleIds(aliUserData.HorOid, seriesName, isReversed)
                    If secLst.Count > 0 Then
                        ' secLst.Count is also written as NUMBER OF CROSS-SECTIONS, and it matches
                        ' the output because every sample gets exactly one CROSS-SECTION block
                        ' below.
                        EchoString(ActEdt, "DS> Total of (" & secLst.Count & ") Sample Objects Found ...", False)
                        Dim myStr As String = SupExtObjectId.HandleString(aliUserData.HorOid)
                        Dim surStr As String = SupExtObjectId.HandleString(Surfaces.GetObjectId(surInfo.SurNam))
                        'Print Station Output.
                        Dim streamID As String = myStr.ToUpper & "-" & surStr.ToUpper
                        lstRpt.Add(streamID)
                        lstRpt.Add("")
                        lstRpt.Add("# Geometry input file created on " & Now.ToString("F"))
                        lstRpt.Add("# by AlreMex (http://www.alremex.example) C3DTools/MapWorks products.")
                        lstRpt.Add("")
                        lstRpt.Add("BEGIN HEADER:")
                        lstRpt.Add("  NUMBER OF REACHES: 1")
                        lstRpt.Add("  NUMBER OF CROSS-SECTIONS: " & secLst.Count)
                        lstRpt.Add("  UNITS: " & InsUniDes())
                        lstRpt.Add("END HEADER:")
                        lstRpt.Add("")
                        lstRpt.Add("BEGIN STREAM NETWORK:")

                        ' The stream network uses the alignment polyline's vertices, with Z taken
                        ' from the surface by ElevatePoints, which updates the list in place. Each
                        ' vertex becomes an ENDPOINT numbered from 1, and the reach runs FROM
                        ' POINT 1 TO the last number.
                        Dim acNets As New List(Of Point3d)
                        Using acPoly As Polyline = GetPolyLine(aliUserData.HorOid)
                            For iCnt As Integer = 0 To acPoly.NumberOfVertices - 1
                                acNets.Add(acPoly.GetPoint3dAt(iCnt))
                            Next
                            Surfaces.ElevatePoints(acNets, surInfo.SurNam)
                        End Using

                        For acIdx As Integer = 1 To acNets.Count
                            Dim acPoint2 As Point3d = acNets(acIdx - 1)
                            lstRpt.Add(String.Format("  ENDPOINT: {0:F2}, {1:F2}, {2:F2}, {3}", acPoint2.X, acPoint2.Y, acPoint2.Z, acIdx))
                        Next

                        lstRpt.Add("")
                        lstRpt.Add("REACH:")
                        lstRpt.Add("  STREAM ID: " & streamID)
                        lstRpt.Add("  REACH ID: " & aliUserData.AliNam)
                        lstRpt.Add("  FROM POINT: 1")
                        lstRpt.Add("  TO POINT: " & acNets.Count)
                        lstRpt.Add("")
                        lstRpt.Add("  CENTERLINE:")
                        ' Each CENTERLINE row repeats an elevated vertex and adds its alignment
                        ' station, computed from the vertex's X and Y, as the fourth value. The
                        ' offset returned with it is not used.
                        For Each acPoint In acNets
                            Dim sta As Double = 0
                            Dim ofs As Double = 0
                            Call Alignments.StationOffset(aliUserData.HorOid, acPoint.Y, acPoint.X, sta, ofs)
                            lstRpt.Add(String.Format("    {0:F2}, {1:F2}, {2:F2}, {3:F2}", acPoint.X, acPoint.Y, acPoint.Z, sta))
                        Next
                        lstRpt.Add("END:")
                        lstRpt.Add("")
                        lstRpt.Add("END STREAM NETWORK:")
                        lstRpt.Add("")
                        lstRpt.Add("BEGIN CROSS-SECTIONS:")
                        lstRpt.Add("")
                        ' State carried from section to section: myCnt counts the sections
                        ' written, lastSta holds the previous station, and the prev and last
                        ' points hold the bank crossings that reach lengths are measured between.
                        Dim myCnt As Integer = 0
                        Dim lastSta As Double = 0
                        Dim prevLftPnt As Point3d = Nothing
                        Dim prevRgtPnt As Point3d = Nothing
                        Dim lastLftPnt As Point3d = Nothing
                        Dim lastRgtPnt As Point3d = Nothing
                        For Each secItm As KeyValuePair(Of Double, ObjectId) In secLst
                            '''''''''''''''''''''''''''''''''''''''''''''''''''''
                            ' Ensure no duplicates by removing intersection point.
                            '''''''''''''''''''''''''''''''''''''''''''''''''''''
                            Dim secPnts As List(Of Point3d) = ComSections.GetSamplePoints(secItm.Value, False)
                            ' The copy keeps the crossing vertex and takes its Z values from the
                            ' surface for the SURFACE LINE. secPnts loses the crossing vertex and
                            ' becomes the 2D CUT LINE.
                            Dim secPnts2 As New List(Of Point3d)(secPnts.ToArray)
                            Surfaces.ElevatePoints(secPnts2, surInfo.SurNam)
                            Using acPoly As Polyline = GetPolyLine(aliUserData.HorOid)
                                Using myPoly As Polyline = SupExtPoint3d.ToPolyline(SupExtPoint3d.Flattened(secPnts2, 0))
                                    Dim secList As New Point3dCollection
                                    acPoly.IntersectWith(myPoly, Intersect.OnBothOperands, secList, Nothing, Nothing)
                                    ' The crossing vertex is dropped only when the flattened
                                    ' sample meets the alignment exactly once and that crossing
                                    ' matches a vertex of the elevated copy in X and Y. Otherwise
                                    ' secPnts keeps all its points as read. The index found in
                                    ' secPnts2 also fits secPnts, because at this point both lists
                                    ' hold the same points in the same order.
                                    If secList.Count = 1 Then
                                        Dim secIdx As Integer = SupExtPoint3d.IndexOf(secPnts2, SupExtPoint3d.To2D(secList(0)))
                                        If secIdx > -1 Then
                                            Dim delOne As New List(Of Point3d)(New Point3d() {secPnts(secIdx)})
                                            secPnts = SupExtPoint3d.Flattened(SupExtPoint3d.RemoveInline(secPnts, delOne), 0)
                                        End If
                                    End If
                                End Using
                            End Using
                            '''''''''''''''''''''''''''''''''''''''''''''''''''''
                            ' Reverse points if AutoDirection is Reversed.
                            '''''''''''''''''''''''''''''''''''''''''''''''''''''
                            If isReversed Then
                                ' Reversal comes after the vertex removal, so the index lookup
                                ' above still works on the order as read.
                                secPnts.Reverse()
                                secPnts2.Reverse()
                            End If
                            '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
                            ' Calculate Polyline Offsets at the point of intersection with Section
                            '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
                            lstRpt.Add("  CROSS-SECTION:")
                            lstRpt.Add("    STREAM ID: " + streamID)
                            lstRpt.Add("    REACH ID: " + aliUserData.AliNam)
                            lstRpt.Add(String.Format("    STATION: {0:F2}", secItm.Key))
                            ' Bank output needs at least one valid bank line. Both ids are fixed
                            ' for the whole run, so either every section takes this branch or none
                            ' does. BANK POSITIONS is written only when both sides found a single
                            ' crossing. A side without a crossing keeps its reach length at 0.
                            If lftBankOid.IsValid Or rgtBankOid.IsValid Then
                                Dim leftBank As Double = -1
                                Dim rightBank As Double = -1
                                Dim reachLft As Double = 0
                                Dim reachRgt As Double = 0
                                Using secLine As Polyline = SupExtPoint3d.ToPolyline(SupExtPoint3d.Flattened(secPnts, 0))
                                    If lftBankOid.IsValid Then
                                        Dim acList As New Point3dCollection
                                        Dim lftBankPoly As Polyline = lftBankOid.GetObject(OpenMode.ForRead)
                                        ' ExtendArgument lets a bank line that stops short of the cut
                                        ' line still count as a crossing. Only a single crossing
                                        ' is accepted.
                                        secLine.IntersectWith(lftBankPoly, Intersect.ExtendArgument, acList, Nothing, Nothing)
                                        If acList.Count = 1 Then
                                            ' The bank position is the distance along the 2D cut
                                            ' line to the crossing, divided by the cut line's
                                            ' length. Example: a 200-unit cut line crossed at 50
                                            ' units gives 0.2500.
                                            leftBank = secLine.GetDistAtPoint(acList(0)) / secLine.Length
                                            lastLftPnt = acList(0)
                                            If myCnt > 0 Then
                                                ' The left reach length is measured by
                                                ' SupExtCurve.Between along the bank polyline, from
                                                ' the crossing kept for the previous section to this
                                                ' one. The first section has no previous crossing,
                                                ' so the length stays 0 there.
                                                reachLft = SupExtCurve.Between(lftBankPoly, prevLftPnt, lastLftPnt)
                                            End If
                                        End If
                                    End If
                                    If rgtBankOid.IsValid Then
                                        Dim acList As New Point3dCollection
                                        Dim rgtBankPoly As Polyline = rgtBankOid.GetObject(OpenMode.ForRead)
                                        secLine.IntersectWith(rgtBankPoly, Intersect.ExtendArgument, acList, Nothing, Nothing)
                                        If acList.Count = 1 Then
                                            ' The right bank is handled like the left: its
                                            ' crossing with the cut line becomes a fraction of the
                                            ' cut line's length, and from the second section on
                                            ' the crossing also yields a reach length along the
                                            ' bank.
                                            rightBank = secLine.GetDistAtPoint(acList(0)) / secLine.Length
                                            lastRgtPnt = acList(0)
                                            If myCnt > 0 Then
                                                reachRgt = SupExtCurve.Between(rgtBankPoly, prevRgtPnt, lastRgtPnt)
                                            End If
                                        End If
                                    End If
                                End Using
                                If leftBank > -1 AndAlso rightBank > -1 Then
                                    lstRpt.Add(String.Format("    BANK POSITIONS: {0:F4}, {1:F4}", leftBank, rightBank))
                                End If
                                ' Reach lengths belong to the previous section. Each section
                                ' except the last adds a marker line, and the next section
                                ' replaces the newest marker with REACH LENGTHS for left bank,
                                ' channel and right bank. Example: stations 100 and 150 put a
                                ' channel value of 50.0000 into the block of station 100. The
                                ' channel value is the absolute difference between the two
                                ' stations.
                                If myCnt > 0 Then
                                    Dim mySta As String = String.Format("    REACH LENGTHS: {0:F4}, {1:F4}, {2:F4}", reachLft, Math.Abs(secItm.Key - lastSta), reachRgt)
                                    ' The backward search finds the marker added by the previous
                                    ' section, because earlier markers have already been replaced.
                                    For ii As Integer = lstRpt.Count - 1 To 0 Step -1
                                        If lstRpt(ii) = "***LASTPLACEMARKER***" Then
                                            lstRpt(ii) = mySta
                                            Exit For
                                        End If
                                    Next
                                End If
                                ' The last section adds no marker, since no later section would
                                ' replace it.
                                If myCnt < secLst.Count - 1 Then
                                    lstRpt.Add("***LASTPLACEMARKER***")
                                End If

                            End If
                            lstRpt.Add("")
                            lstRpt.Add("    CUT LINE:")
                            ' Cut line coordinates are written with the default number format.
                            ' Surface line values are fixed to two decimals.
                            For Each secPnt In secPnts
                                lstRpt.Add(String.Format("      {0}, {1}", secPnt.X, secPnt.Y))
                            Next
                            lstRpt.Add("")
                            lstRpt.Add("    SURFACE LINE:")
                            For Each secPnt In secPnts2
                                lstRpt.Add(String.Format("      {0:F2}, {1:F2}, {2:F2}", secPnt.X, secPnt.Y, secPnt.Z))
                            Next
                            lstRpt.Add("")
                            lstRpt.Add("  END:")
                            lstRpt.Add("")
                            lstRpt.Add("")
                            ' lastLftPnt and lastRgtPnt are never reset per section. If a section
                            ' misses a bank line, the next reach length on that bank is measured
                            ' from the last crossing that was found.
                            lastSta = secItm.Key
                            prevLftPnt = lastLftPnt
                            prevRgtPnt = lastRgtPnt
                            myCnt += 1
                        Next
                        lstRpt.Add("END CROSS-SECTIONS:")
                        lstRpt.Add("")
                    Else
                        EchoString(ActEdt, "DS> No Sample Objects Found !!!", True)
                    End If
                    ' lstRpt stays empty when no samples were found, so the save dialog does not
                    ' open in that case.
                    If lstRpt.Count > 0 Then
                        Using sfd As New SaveFileDialog
                            sfd.Filter = "HEC-RAS Geometry Files (*.geo)|*.geo"
                            sfd.Title = "Designate Output File"
                            ' The proposed file name is the path from DwgPath, followed by the
                            ' alignment name and the .geo extension.
                            sfd.FileName = DwgPath(ActEdt) & aliUserData.AliNam & ".geo"
                            If sfd.ShowDialog() = DialogResult.OK Then GenStrings.SaveFile(lstRpt, sfd.FileName)
                        End Using
                    End If
                End If
            End If
            acTrans.Commit()
        End Using
    End Sub

    ''' <summary>
    ''' Reads a HEC-RAS GIS export and builds drawing objects from it in two passes over the same
    ''' lines. The first pass collects every CENTERLINE, CUT LINE and POLYGON block and draws each
    ''' one as a polyline on a layer named after the file and the block kind, with a station label
    ''' when one applies. The second pass follows the header and cross-section blocks to gather bank
    ''' ends, levee points and water elevations per profile. It then builds one TIN surface per
    ''' profile, a closed boundary and levee polylines. Point rows differ from keyword rows only in
    ''' having no colon.
    ''' </summary>
    Public Sub HecRasImport()
        SetCommandHelp(ActEdt, "")
        Using opdSec As New OpenFileDialog
            ' The dialog lists only files whose names end in .RASexport.sdf.
            opdSec.Filter = "HEC-RAS GIS Export Files (*.sdf)|*.RASexport.sdf"
            opdSec.Title = "Select Text File"
            If opdSec.ShowDialog = DialogResult.OK Then
                ' Example: river.RASexport.sdf gives river.RASexport from
                ' GetFileNameWithoutExtension, and the Replace leaves river, which becomes the
                ' prefix of every layer name.
                Dim baseNam As String = IO.Path.GetFileNameWithoutExtension(opdSec.FileName).Replace(".RASexport", "")
                Dim lines As New List(Of String)(IO.File.ReadAllLines(opdSec.FileName))
                ' Keyword lines are matched after Trim and upper-casing, so a lower-case "cut
                ' line:" also matches. The stored kind keeps the file's own spelling, minus the
                ' colon.
                Dim secStr As New List(Of String) From {"CENTERLINE:", "CUT LINE:", "POLYGON:"}
                Dim indx As Integer = 0
                Dim nowLine As String = ""
                Dim secInp As String = ""
                Dim secNam As String = ""
                Dim prjSta As Double = -1
                Dim sectList As New List(Of KeyValuePair(Of String, List(Of Point3d)))
                '''''''''''''''''''''''''''''''''''''''''''''''''''
                ' We need to extract the polygon here before
                ' loading the sections so that we can clip sections.
                '''''''''''''''''''''''''''''''''''''''''''''''''''
                Do While indx < lines.Count
                    'Capture Station
                    nowLine = lines(indx).Trim
                    ' The last STATION, PROFILE ID or REACH ID line before a block names that
                    ' block. A station is written with two decimals, so 1234.5 becomes 1234.50.
                    If nowLine.ToUpper.StartsWith("STATION:") Then
                        prjSta = GenStrings.ToDouble(GenStrings.SplitLast(nowLine, ":"))
                        secNam = prjSta.ToString("0.00")
                    ElseIf nowLine.ToUpper.StartsWith("PROFILE ID:") Then
                        secNam = GenStrings.SplitLast(nowLine, ":").Trim
                    ElseIf nowLine.ToUpper.StartsWith("REACH ID:") Then
                        secNam = GenStrings.SplitLast(nowLine, ":").Trim
                    ElseIf secStr.Contains(nowLine.ToUpper) Then
                        ' After the keyword line, rows are read as points until the first row that
                        ' contains a colon. Str2P3D parses each row in X, Y, Z order.
                        indx += 1
                        secInp = nowLine.Replace(":", "")
                        Dim acList As New List(Of Point3d)
                        Dim loopEnder As Boolean = False
                        Do While loopEnder = False
                            nowLine = lines(indx)
                            If nowLine.Contains(":") = False Then
                                acList.Add(SupExtPoint3d.Str2P3D(nowLine, "XYZ"))
                                indx += 1
                            Else
                                loopEnder = True
                            End If
                        Loop
                        ' The key becomes kind|name, such as CUT LINE|1234.50, or the kind alone
                        ' when no name was seen. secNam is then cleared, so each name is used by
                        ' one block only.
                        secInp = IIf(GenStrings.IsValid(secNam), secInp & "|" & secNam, secInp)
                        sectList.Add(New KeyValuePair(Of String, List(Of Point3d))(secInp, acList))
                        secNam = ""
                    End If
                    indx += 1
                Loop

                '''''''''''''''''''''''''''''''''''''''''''''''''''''
                ' Extract and import sections
                ' This generates output sections
                '''''''''''''''''''''''''''''''''''''''''''''''''''''
                If sectList.Count > 0 Then
                    Using acTrans As Transaction = ActDbs.TransactionManager.StartTransaction
                        Dim acBlkRec As BlockTableRecord = ModelSpace(ActDbs, OpenMode.ForWrite)

                        For Each secItm In sectList
                            Dim secLbl As String = secItm.Key
                            Dim secSta As String = ""
                            ' The key is split again at the bar. A numeric name is written as a
                            ' station with two decimals by FmtStation, and a name that is not
                            ' numeric, such as a reach ID, is kept as read.
                            If secItm.Key.Contains("|") Then
                                secLbl = GenStrings.SplitFirst(secItm.Key, "|")
                                secSta = GenStrings.SplitLast(secItm.Key, "|")
                                If IsNumeric(secSta) Then
                                    secSta = GenFormat.FmtStation(GenStrings.ToDouble(secSta), 2)
                                End If
                            End If
                            ' Each block becomes a model-space polyline through its points, on a
                            ' layer such as "river (CUT LINE)". LayerAdd is called for every
                            ' block, and blocks of the same kind get the same layer name.
                            Dim objEnt As Entity = acBlkRec.AddPolylineX(secItm.Value, Nothing)
                            objEnt.LayerId = ActDbs.LayerAdd(baseNam & " (" & secLbl & ")", -1)

                            If GenStrings.IsValid(secSta) Then
                                ' The label sits at the block's first point, attached bottom-left
                                ' and rotated by the angle from the first point to the second. A
                                ' labelled block therefore needs at least two points.
                                Dim txtPnt As Point3d = secItm.Value(0)
                                Dim txtAng As Double = SupExtMath.AngleMath(secItm.Value(0), secItm.Value(1))
                                Dim mTxtId As ObjectId = acBlkRec.AddMtext(txtPnt, txtAng, AttachmentPoint.BottomLeft, secSta)
                                Dim acMText As MText = mTxtId.GetObject(OpenMode.ForWrite)
                                acMText.LayerId = objEnt.LayerId
                            End If
                        Next
                        acTrans.Commit()
                    End Using
                End If

                '''''''''''''''''''''''''''''''''''''''''''''''''''''
                ' Extract Boundary (Polygon)
                ' Create Surface from HECRAS Data
                '''''''''''''''''''''''''''''''''''''''''''''''''''''
                Dim streamId As String = ""
                Dim prjNum As Integer = 0
                Dim secStat As Double = 0
                Dim minStat As Double = Double.MaxValue
                Dim maxStat As Double = Double.MinValue
                Dim aProjNames As New List(Of String)
                Dim lBank As New List(Of Point3d)
                Dim rBank As New List(Of Point3d)
                Dim pnts3d As New List(Of Point3d)
                ' surNam starts as a date-time key and is overwritten by the STREAM ID of each
                ' section read. The last one read names the surfaces and layers.
                Dim surNam As String = GenDateTime.DateTimeKey(Nothing)
                Dim levPos As New Dictionary(Of String, List(Of Point3d))
                Dim watEle As New Dictionary(Of String, List(Of Point3d))
                Dim maxBank As New SortedDictionary(Of Double, List(Of Point3d))
                ' Blocks that read continuation rows move indx forward inside this For loop. Each
                ' such row is used once, and the loop does not parse it again as a keyword line.
                For indx = 0 To lines.Count - 1
                    Dim nowLine2 As String = lines(indx).Trim
                    If GenStrings.IsValid(nowLine2) Then
                        If nowLine2.ToUpper = "BEGIN HEADER:" Then
                            streamId = "HDR"
                        ElseIf nowLine2.ToUpper = "CROSS-SECTION:" Then
                            streamId = "SEC"
                        ElseIf nowLine2.ToUpper = "END:" Then
                            streamId = ""
                        ElseIf streamId = "HDR" Then
                            If nowLine2.ToUpper.StartsWith("NUMBER OF PROFILES:") Then
                                ' prjNum gets the text after the colon through implicit conversion
                                ' to Integer, and that count sets how many PROFILE NAMES lines
                                ' follow.
                                prjNum = GenStrings.SplitLast(nowLine2, ":")
                            ElseIf nowLine2.ToUpper = "PROFILE NAMES:" Then
                                For ii = 0 To prjNum - 1
                                    ' Profile names are the next prjNum lines, taken trimmed.
                                    ' Changing indx inside a VB For loop takes effect, so those
                                    ' lines are not parsed again.
                                    aProjNames.Add(lines(indx + ii + 1).Trim)
                                Next
                                indx += prjNum
                            End If
                        ElseIf streamId = "SEC" Then
                            If nowLine2.ToUpper.StartsWith("STREAM ID:") Then
                                surNam = GenStrings.SplitLast(nowLine2, ":").Trim
                            ElseIf nowLine2.ToUpper.StartsWith("STATION:") Then
                                secStat = GenStrings.ToDouble(GenStrings.SplitLast(nowLine2, ":"))
                            ElseIf nowLine2.ToUpper = "CUT LINE:" Then
                                ' Each CUT LINE replaces pnts3d. The BANK POSITIONS, LEVEE
                                ' POSITIONS and WATER ELEVATION lines of the same section then
                                ' work on it, so they must come after the cut line. STATION must
                                ' come before the cut line, because secStat is the key in maxBank.
                                pnts3d.Clear()
                                Dim loopEnder As Boolean = False
                                Do While loopEnder = False
                                    Dim nowLine3 As String = lines(indx + 1)
                                    If nowLine3.Contains(":") = False Then
                                        pnts3d.Add(SupExtPoint3d.Str2P3D(nowLine3, "XYZ"))
                                        indx += 1
                                    Else
                                        loopEnder = True
                                    End If
                                Loop
                                lBank.Add(SupExtPoint3d.First(pnts3d))
                                rBank.Add(SupExtPoint3d.Last(pnts3d))
                                ' SortedDictionary.Add throws when a station appears twice.
                                ' minStat and maxStat track the lowest and highest station, which
                                ' pick the two end cut lines of the boundary.
                                maxBank.Add(secStat, SupExtPoint3d.EndsStriped(SupExtPoint3d.Flattened(pnts3d, 0)))
                                minStat = Math.Min(minStat, secStat)
                                maxStat = Math.Max(maxStat, secStat)
                            ElseIf nowLine2.ToUpper.StartsWith("BANK POSITIONS:") Then
                                ' Each comma-separated bank value is turned into a point on the
                                ' cut line by PointAtPerc and inserted into pnts3d by
                                ' InsertOnline. The polyline is built before any insertion, so
                                ' every value is measured on the cut line as read. Afterwards the
                                ' section's maxBank entry is rebuilt from the longer list.
                                Using acPoly As Polyline = SupExtPoint3d.ToPolyline(pnts3d)
                                    Dim bankPos As String = GenStrings.SplitLast(nowLine2, ":").Trim
                                    Dim bankPs3 As New List(Of String)(bankPos.Split(","))
                                    For ix = 0 To bankPs3.Count - 1
                                        Dim bankNow As String = bankPs3(ix)
                                        Dim insPnt As Point3d = SupExtCurve.PointAtPerc(acPoly, GenStrings.ToDouble(bankNow), True)
                                        SupExtPoint3d.InsertOnline(pnts3d, insPnt)
                                    Next
                                End Using
                                maxBank(secStat) = SupExtPoint3d.EndsStriped(SupExtPoint3d.Flattened(pnts3d, 0))
                            ElseIf nowLine2.ToUpper = "LEVEE POSITIONS:" Then
                                ' Each levee row holds an ID, a position along the cut line and an
                                ' elevation. The point takes X and Y from PointAtPerc and Z from
                                ' the third field. Points with the same ID from successive
                                ' sections are appended to one list in file order.
                                Using acPoly As Polyline = SupExtPoint3d.ToPolyline(pnts3d)
                                    Dim loopEnder As Boolean = False
                                    Do While loopEnder = False
                                        Dim nowLine3 As String = lines(indx + 1).Trim
                                        If nowLine3.Contains(":") = False Then
                                            Dim aList2 As New List(Of String)(nowLine3.Split(","))
                                            Dim pnt_2d As Point3d = SupExtCurve.PointAtPerc(acPoly, GenStrings.ToDouble(aList2(1)), True)
                                            Dim pnt_3d As New Point3d(pnt_2d.X, pnt_2d.Y, GenStrings.ToDouble(aList2(2)))
                                            If levPos.ContainsKey(aList2(0)) = False Then
                                                levPos.Add(aList2(0), New List(Of Point3d)(New Point3d() {pnt_3d}))
                                            Else
                                                levPos(aList2(0)).Add(pnt_3d)
                                            End If
                                            indx += 1
                                        Else
                                            loopEnder = True
                                        End If
                                    Loop
                                End Using

                            ElseIf nowLine2.ToUpper.StartsWith("WATER ELEVATION:") Then
                                ' The text after the first colon goes through StripSpaces and is
                                ' split into one elevation per profile, in the order of PROFILE
                                ' NAMES; a count mismatch skips the line. Example: with two
                                ' profiles, "101.5, 102.3" on a 12-point cut line adds 12 points
                                ' at Z 101.5 to the first profile and 12 at Z 102.3 to the second.
                                Dim hecWatELevs As String = nowLine2.Substring(nowLine2.IndexOf(":") + 1).Trim
                                Dim watEls As New List(Of String)(GenStrings.StripSpaces(hecWatELevs).Split(","))
                                If watEls.Count = aProjNames.Count Then
                                    Dim qq As Integer = 0
                                    For Each fileName In aProjNames
                                        Dim newPntList As New List(Of Point3d)
                                        For Each secPnt In pnts3d
                                            Dim newPnt As New Point3d(secPnt.X, secPnt.Y, GenStrings.ToDouble(watEls(qq)))
                                            newPntList.Add(newPnt)
                                        Next
                                        ' A profile's list grows across sections, so in the end it
                                        ' holds the cut-line points of every section that gave a
                                        ' water elevation.
                                        If watEle.ContainsKey(fileName) = False Then
                                            watEle.Add(fileName, newPntList)
                                        Else
                                            Dim prevLst As List(Of Point3d) = watEle(fileName)
                                            For Each newPnt In newPntList
                                                prevLst.Add(newPnt)
                                            Next
                                            watEle(fileName) = prevLst
                                        End If
                                        qq += 1
                                    Next
                                End If
                            End If
                        End If
                    End If
                Next
                ' Boundary points are appended in this order: the flattened left ends of all
                ' sections in read order, the cut line at the lowest station, the flattened right
                ' ends in reverse read order, and then the cut line at the highest station,
                ' reversed.
                If watEle.Count > 0 Then
                    Dim boundPnts3d As New List(Of Point3d)
                    boundPnts3d.AddRange(SupExtPoint3d.Flattened(lBank, 0).ToArray)
                    boundPnts3d.AddRange(maxBank(minStat).ToArray)
                    boundPnts3d.AddRange(SupExtPoint3d.Flattened(SupExtPoint3d.Reversed(rBank), 0).ToArray)
                    boundPnts3d.AddRange(SupExtPoint3d.Reversed(maxBank(maxStat)).ToArray)
                    Using acTrans As Transaction = ActDbs.TransactionManager.StartTransaction
                        Dim acBlkRec As BlockTableRecord = ModelSpace(ActDbs, OpenMode.ForWrite)
                        '''''''''''''''''''''''''''''''''''''''''
                        ' Generate Water Surfaces for each Simulation/Profile
                        '''''''''''''''''''''''''''''''''''''''''
                        For Each watAry In watEle
                            Dim watPnt As List(Of Point3d) = watAry.Value
                            Dim sTartTime As Date = Now()
                            ' PurgeDups removes duplicate points from each profile's cloud before
                            ' building. A profile left with fewer than three points gets no
                            ' surface. The surface name is surNam followed by the profile name in
                            ' parentheses.
                            SupExtPoint3d.PurgeDups(watPnt, False)
                            If watPnt.Count > 2 Then
                                Dim sufNam As String = surNam & " (" & watAry.Key & ")"
                                EchoString(ActEdt, "DS> Creating TinSurface [" & sufNam & "] with (" & watPnt.Count & ") Points ... ", False)
                                GenSystem.DoEvents()
                                Dim mySurface As New TinSurface
                                mySurface.SetPoints(watPnt)
                                mySurface.Build(True)
                                mySurface.SaveTin(sufNam)
                                EchoString(ActEdt, "DS> Creating TinSurface [" & sufNam & "] with (" & watPnt.Count & ") Points ... " & Now.Subtract(sTartTime).TotalSeconds.ToString("0.000 Seconds"), True)
                                GenSystem.DoEvents()
                            End If
                        Next
                        '''''''''''''''''''''''''''''''''''''''''
                        ' Generate Boundary 
                        '''''''''''''''''''''''''''''''''''''''''
                        Dim acPoly As Polyline = acBlkRec.AddPolylineX(boundPnts3d, Nothing)
                        acPoly.LayerId = ActDbs.LayerAdd(surNam & " (Boundary)", -1)
                        acPoly.Closed = True
                        '''''''''''''''''''''''''''''''''''''''''
                        ' Generate Levees
                        '''''''''''''''''''''''''''''''''''''''''
                        If levPos.Count > 0 Then
                            Dim levPosIdx = ActDbs.LayerAdd(surNam & " (Levees)", -1)
                            For Each levAry In levPos
                                Dim acLPoly As Polyline = acBlkRec.AddPolylineX(levAry.Value, Nothing)
                                acLPoly.LayerId = levPosIdx
                            Next
                        End If
                        acTrans.Commit()
                    End Using
                End If

            End If
        End Using
    End Sub

    ''' <summary>
    ''' Turns selected 3D polylines that cross the alignment into samples by attaching XData. The
    ''' XData holds a version, the alignment name, the series name, the crossing station and the
    ''' lengths along the line from the crossing to each end. A polyline is tagged only when its
    ''' flattened copy meets the alignment exactly once, at one of its own vertices, and
    ''' StationOffset succeeds there. All other selected entities are counted in a message and
    ''' selected again.
    ''' </summary>
    Public Sub PolyProperties()
        DrawClear(ActEdt)
        SetCommandHelp(ActEdt, "")
        '''''''''''''''''''''''''''''''''''''''''''''''
        ' Select Entities
        '''''''''''''''''''''''''''''''''''''''''''''''
        Dim objFltr As New List(Of TypedValue)
        EchoString(ActEdt, "DS> Select 3dPolys Crossing Alignment ...", True)
        ' The DXF name POLYLINE matches heavy polylines, not LWPOLYLINE. The TypeOf check below
        ' keeps only Polyline3d.
        objFltr.Add(New TypedValue(DxfCode.Start, "POLYLINE"))
        Dim selFltr As New IntelliCAD.EditorInput.SelectionFilter(objFltr.ToArray)
        Dim selRes As GizmoEditor.PromptSelectionResult = ActEdt.GetSelection(selFltr)
        If selRes.Status <> GizmoEditor.PromptStatus.OK Then Exit Sub
        '''''''''''''''''''''''''''''''''''''''''''''''
        ' Select the Alignment
        '''''''''''''''''''''''''''''''''''''''''''''''
        Dim aliUserData As AlignInfo = SelectAlignment()
        If aliUserData.HorOid.IsValid = False Then Exit Sub
        '''''''''''''''''''''''''''''''''''''''''''''''
        ' Specify Section Series Name
        '''''''''''''''''''''''''''''''''''''''''''''''
        Dim genOp1 As New IntelliCAD.EditorInput.PromptStringOptions(vbCrLf & "DS> Enter Series Name:")
        ' AllowSpaces lets the series name contain spaces, and the name is stored in the XData as
        ' entered.
        genOp1.AllowSpaces = True
        Dim genPr2 As IntelliCAD.EditorInput.PromptResult = ActEdt.GetString(genOp1)
        If genPr2.Status <> GizmoEditor.PromptStatus.OK Then Exit Sub
        '''''''''''''''''''''''''''''''''''''''''''''''
        ' Loop Along Transforming Polylines into Samples
        '''''''''''''''''''''''''''''''''''''''''''''''
        Dim acNPol As New List(Of ObjectId)
        Using acTrans As Transaction = ActDbs.TransactionManager.StartTransaction
            '''''''''''''''''''''''''''''''''''''
            ' Get DotNet Polyline
            '''''''''''''''''''''''''''''''''''''
            Dim aliPlin As Polyline = aliUserData.HorOid.GetObject(OpenMode.ForRead)
            For Each blkId As ObjectId In selRes.Value.GetObjectIds
                Dim alrFlag As Boolean = False
                ' Every selected entity is opened for write, because XData may be set on it
                ' further down.
                Dim acEnt As Entity = blkId.GetObject(OpenMode.ForWrite)
                ''''''''''''''''''''''''''''''''''''''''''''''
                ' Only 3d polylines are processed.
                ''''''''''''''''''''''''''''''''''''''''''''''
                If TypeOf (acEnt) Is Polyline3d Then
                    Dim acPoly As Polyline3d = acEnt
                    '''''''''''''''''''''''''''''''''''''''''''
                    ' Transforms Polyline3d into Sample
                    '''''''''''''''''''''''''''''''''''''''''''
                    Dim acPnts As List(Of Point3d) = SupExtTransform.GetPoints(acPoly.ObjectId)
                    Using aliPoly As Polyline = SupExtPoint3d.ToPolyline(SupExtPoint3d.Flattened(acPnts, 0))
                        Dim secList As New Point3dCollection
                        aliPlin.IntersectWith(aliPoly, Intersect.OnBothOperands, secList, Nothing, Nothing)
                        If secList.Count = 1 Then
                            ' The crossing must match a vertex of the 3D polyline in X and Y
                            ' (To2D). A line that crosses the alignment in the middle of a segment
                            ' stays unprocessed.
                            Dim secIdx As Integer = SupExtPoint3d.IndexOf(acPnts, SupExtPoint3d.To2D(secList(0)))
                            If secIdx > -1 Then
                                ' Initialize Variables
                                Dim secSta As Double = 0
                                Dim secOfs As Double = 0
                                If Alignments.StationOffset(aliUserData.HorOid, secList(0).Y, secList(0).X, secSta, secOfs) Then
                                    Dim secLft As Double = 0
                                    Dim secRgt As Double = 0
                                    '''''''''''''''''''''''''''''''''''''
                                    ' Pnts Left of Centerline Intersection
                                    '''''''''''''''''''''''''''''''''''''
                                    Dim idx As Integer = secIdx
                                    Do While idx >= 1
                                        secLft += SupExtMath.Distance(acPnts(idx), acPnts(idx - 1), False)
                                        idx -= 1
                                    Loop
                                    '''''''''''''''''''''''''''''''''''''
                                    ' Pnts Right of Centerline Intersection
                                    '''''''''''''''''''''''''''''''''''''
                                    For idx = secIdx To acPnts.Count - 2
                                        secRgt += SupExtMath.Distance(acPnts(idx), acPnts(idx + 1), False)
                                    Next
                                    ' The application name is registered before the XData uses it,
                                    ' because the database rejects XData that names an
                                    ' unregistered application.
                                    SupExtDatabase.RegAppAdd(ActDbs, "DSMW_SECSRC")
                                    Using acRslt As New ResultBuffer
                                        ' Group code 1001 names the application, and each 1000
                                        ' entry is a string. Their order is fixed: version,
                                        ' alignment, series, station in the alignment station
                                        ' format, left total with a leading minus, right total.
                                        acRslt.Add(New TypedValue(1001, "DSMW_SECSRC"))
                                        acRslt.Add(New TypedValue(1000, "1.0")) 'Version 1.0
                                        acRslt.Add(New TypedValue(1000, aliUserData.AliNam)) 'Alignment Name
                                        acRslt.Add(New TypedValue(1000, genPr2.StringResult)) 'Specified Series Name
                                        acRslt.Add(New TypedValue(1000, secSta.ToString(MapDefault.AliStaFmt))) 'Station
                                        acRslt.Add(New TypedValue(1000, "-" & secLft.ToString("0.00"))) 'Left Tot
                                        acRslt.Add(New TypedValue(1000, secRgt.ToString("0.00"))) 'Right Tot
                                        acPoly.XData = acRslt
                                    End Using
                                    alrFlag = True
                                End If
                            End If
                        End If
                    End Using
                End If
                ' alrFlag stays False when the entity is not a 3D polyline, when there is not
                ' exactly one crossing, when the crossing is not a vertex, or when StationOffset
                ' fails.
                If alrFlag = False Then
                    acNPol.Add(blkId)
                End If
            Next
            acTrans.Commit()
        End Using
        ' The unprocessed entities are left selected through SetSelection.
        If acNPol.Count > 0 Then
            EchoString(ActEdt, "DS> (" & acNPol.Count & ") Selected Polylines Not Processed !!!", True)
            SetSelection(ActEdt, acNPol)
        End If
    End Sub


    ''' <summary>
    ''' Moves the end points of every sample in a series. The ends move by a fixed length, by an
    ''' added length, by a factor, or out to selected linework or to a surface's outer border. Each
    ''' sample is read with GetSamplePoints, with point 1 as the pivot and points 0 and 2 as the
    ''' ends, and the list is written back with SetSamplePoints. The chosen method is stored as the
    ''' next default.
    ''' </summary>
    Public Sub SampleExtend()
        SetCommandHelp(ActEdt, "")
        Const regApp As String = "SecSmpExt"
        '''''''''''''''''''''''''''''''''''
        ' Select the Alignment
        '''''''''''''''''''''''''''''''''''
        Dim aliUserData As AlignInfo = SelectAlignment()
        If Not aliUserData.HorOid.IsValid Then Exit Sub
        Using acTrans As Transaction = ActDbs.TransactionManager.StartTransaction
            '''''''''''''''''''''''''''''''''''''
            ' Look for Series Name
            '''''''''''''''''''''''''''''''''''''
            Dim seriesName As String = ChooseSeriesName(aliUserData.HorOid)
            If GenStrings.IsValid(seriesName) Then
                '''''''''''''''''''''''''''''''''''''
                ' Get All Samples Based on Alignment & Series
                '''''''''''''''''''''''''''''''''''''
                Dim secLst As Dictionary(Of Double, ObjectId) = GetSampleIds(aliUserData.HorOid, seriesName, False)
                If secLst.Count > 0 Then
                    EchoString(ActEdt, "DS> Total of (" & secLst.Count & ") Sample Objects Found ...", False)
                    '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
                    ' Select Extension Shape: Object or Polyline
                    '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
                    Dim genOp1 As New IntelliCAD.EditorInput.PromptKeywordOptions(vbLf & "DS> Extend Method:")
                    genOp1.Keywords.Add("Absolute")
                    genOp1.Keywords.Add("Increment")
                    genOp1.Keywords.Add("Objects")
                    genOp1.Keywords.Add("Percent")
                    genOp1.Keywords.Add("Surface")
                    genOp1.AllowNone = True
                    ' The stored method is offered as the default, and Absolute is used when none
                    ' is stored yet.
                    genOp1.Keywords.Default = CType(GenRegistry.RegGetValue("MapWorks", regApp, "ExtMth", "Absolute"), String)
                    Dim genPr1 As IntelliCAD.EditorInput.PromptResult = ActEdt.GetKeywords(genOp1)
                    If genPr1.Status = GizmoEditor.PromptStatus.OK Then
                        GenRegistry.RegPutValue("MapWorks", regApp, "ExtMth", genPr1.StringResult)

                        Select Case genPr1.StringResult
                            '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
                            ' Extend Sections by a Fixed Absolute Value
                            '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
                            Case "Absolute"
                                Dim genOp2 As New IntelliCAD.EditorInput.PromptDoubleOptions(vbCrLf & "DS> Absolute Value:")
                                Dim genPr2 As IntelliCAD.EditorInput.PromptDoubleResult = ActEdt.GetDouble(genOp2)
                                ' A cancelled value prompt leaves the Select without changing any
                                ' sample, and the transaction is still committed.
                                If genPr2.Status <> GizmoEditor.PromptStatus.OK Then Exit Select
                                For Each setSec As KeyValuePair(Of Double, ObjectId) In secLst
                                    Dim secPnts As List(Of Point3d) = ComSections.GetSamplePoints(setSec.Value, False)
                                    secPnts.Item(0) = SupExtMath.PntPolar(secPnts(1), SupExtMath.Azimuth(secPnts(1), secPnts(0)), genPr2.Value, Double.MinValue)
                                    secPnts.Item(2) = SupExtMath.PntPolar(secPnts(1), SupExtMath.Azimuth(secPnts(1), secPnts(2)), genPr2.Value, Double.MinValue)
                                    ComSections.SetSamplePoints(setSec.Value, secPnts)
                                Next
                            '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
                            ' Extend Sections by a Fixed Increment
                            '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
                            Case "Increment"
                                Dim genOp2 As New IntelliCAD.EditorInput.PromptDoubleOptions(vbCrLf & "DS> Increment Value:")
                                Dim genPr2 As IntelliCAD.EditorInput.PromptDoubleResult = ActEdt.GetDouble(genOp2)
                                If genPr2.Status <> GizmoEditor.PromptStatus.OK Then Exit Select
                                For Each setSec As KeyValuePair(Of Double, ObjectId) In secLst
                                    Dim secPnts As List(Of Point3d) = ComSections.GetSamplePoints(setSec.Value, False)
                                    secPnts.Item(0) = SupExtMath.PntPolar(secPnts(1), SupExtMath.Azimuth(secPnts(1), secPnts(0)), SupExtMath.Distance(secPnts(1), secPnts(0), False) + genPr2.Value, Double.MinValue)
                                    secPnts.Item(2) = SupExtMath.PntPolar(secPnts(1), SupExtMath.Azimuth(secPnts(1), secPnts(2)), SupExtMath.Distance(secPnts(1), secPnts(2), False) + genPr2.Value, Double.MinValue)
                                    ComSections.SetSamplePoints(setSec.Value, secPnts)
                                Next
                            '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
                            ' Extend Sections to Previously Drawn Objects
                            '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
                            Case "Objects", "Surface"
                                Dim chkSeg As New List(Of Segment)
                                '''''''''''''''''''''''''''''''''''''''
                                ' Build Crosscheck Segments from Objects
                                '''''''''''''''''''''''''''''''''''''''
                                If genPr1.StringResult = "Objects" Then
                                    Dim objFltr As New List(Of TypedValue)
                                    ' The "*" filter accepts any entity type. An entity that gives
                                    ' fewer than two points from SupExtEntity.Points adds no
                                    ' segments.
                                    objFltr.Add(New TypedValue(DxfCode.Start, "*"))
                                    EchoString(ActEdt, "DS> Select Linear Objects ...", True)
                                    Dim selFltr As New IntelliCAD.EditorInput.SelectionFilter(objFltr.ToArray)
                                    Dim selRes As GizmoEditor.PromptSelectionResult = ActEdt.GetSelection(selFltr)
                                    If selRes.Status = GizmoEditor.PromptStatus.OK Then
                                        For Each blkId As ObjectId In selRes.Value.GetObjectIds
                                            Dim objPnts As List(Of Point3d) = SupExtEntity.Points(blkId.GetObject(OpenMode.ForRead), -1)
                                            If objPnts.Count > 1 Then
                                                For indx As Integer = 0 To objPnts.Count - 2
                                                    chkSeg.Add(New Segment(objPnts(indx), objPnts(indx + 1)))
                                                Next
                                            End If
                                        Next
                                    End If
                                ElseIf genPr1.StringResult = "Surface" Then
                                    Dim surInfo As SurfaceInfo = Surfaces.EditorSelect()
                                    If surInfo.ValRes Then
                                        Dim objPnts As List(Of Point3d) = Surfaces.OuterBorder(surInfo.ObjOid)
                                        For indx As Integer = 0 To objPnts.Count - 2
                                            chkSeg.Add(New Segment(objPnts(indx), objPnts(indx + 1)))
                                        Next
                                    End If
                                End If
                                If chkSeg.Count > 0 Then
                                    '''''''''''''''''''''''''''''''''''''''''''''
                                    ' Extend Segments to First Obj Found
                                    '''''''''''''''''''''''''''''''''''''''''''''
                                    For Each setSec As KeyValuePair(Of Double, ObjectId) In secLst
                                        Dim secSeg As Boolean = False
                                        Dim secPnts As List(Of Point3d) = ComSections.GetSamplePoints(setSec.Value, False)
                                        '''''''''''''''''''''''''''''''''''''''''''''
                                        ' No Intersection. Create a long line creating
                                        ' topographic elements to intersect.
                                        '''''''''''''''''''''''''''''''''''''''''''''
                                        Dim secSs1 As New Segment(secPnts(1), secPnts(0))
                                        Dim secSs2 As New Segment(secPnts(1), secPnts(2))
                                        secSs1.Extend(100, True)
                                        secSs2.Extend(100, True)
                                        '''''''''''''''''''''''''''''''''''''''''''''
                                        ' Find Elements in the crosscheck list!
                                        '''''''''''''''''''''''''''''''''''''''''''''
                                        For Each chkObj As Segment In chkSeg
                                            Dim trgRes As Point2d = secSs1.IntersectPoint(chkObj)
                                            If SupExtPoint2d.IsValid(trgRes) Then
                                                secPnts(0) = SupExtPoint2d.To3D(trgRes)
                                                secSeg = True
                                                Exit For
                                            End If
                                        Next
                                        '''''''''''''''''''''''''''''''''''''''''''''
                                        ' Find Elements in the crosscheck list!
                                        '''''''''''''''''''''''''''''''''''''''''''''
                                        For Each chkObj As Segment In chkSeg
                                            Dim trgRes As Point2d = secSs2.IntersectPoint(chkObj)
                                            If SupExtPoint2d.IsValid(trgRes) Then
                                                secPnts(2) = SupExtPoint2d.To3D(trgRes)
                                                secSeg = True
                                                Exit For
                                            End If
                                        Next
                                        ' The sample is written back when either end found a
                                        ' crossing. An end without a crossing keeps its old point.
                                        If secSeg Then
                                            ComSections.SetSamplePoints(setSec.Value, secPnts)
                                        End If
                                    Next
                                End If
                                '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
                                ' Extend Sections by a Percentage Based on Scale Factor
                                '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
                            Case "Percent"
                                Dim genOp2 As New IntelliCAD.EditorInput.PromptDoubleOptions(vbCrLf & "DS> Scale Factor:")
                                Dim genPr2 As IntelliCAD.EditorInput.PromptDoubleResult = ActEdt.GetDouble(genOp2)
                                If genPr2.Status <> GizmoEditor.PromptStatus.OK Then Exit Select
                                For Each setSec As KeyValuePair(Of Double, ObjectId) In secLst
                                    Dim secPnts As List(Of Point3d) = ComSections.GetSamplePoints(setSec.Value, False)
                                    secPnts.Item(0) = SupExtMath.PntPolar(secPnts(1), SupExtMath.Azimuth(secPnts(1), secPnts(0)), SupExtMath.Distance(secPnts(1), secPnts(0), False) * genPr2.Value, Double.MinValue)
                                    secPnts.Item(2) = SupExtMath.PntPolar(secPnts(1), SupExtMath.Azimuth(secPnts(1), secPnts(2)), SupExtMath.Distance(secPnts(1), secPnts(2), False) * genPr2.Value, Double.MinValue)
                                    ComSections.SetSamplePoints(setSec.Value, secPnts)
                                Next
                        End Select
                    End If
                Else
                    EchoString(ActEdt, "DS> No Sample Objects Found !!!", True)
                End If
            End If
            acTrans.Commit()
        End Using
    End Sub

    ''' <summary>
    ''' Reports surface points along each sample of a series, either at every place the sample
    ''' crosses the surface or at offsets the user lists, in a grid of station, offset, northing,
    ''' easting and elevation. The points are also created as survey points on a layer named
    ''' alignment-series, or drawn as dots. Each sample adds a station row followed by one row per
    ''' point, sorted by offset.
    ''' </summary>
    Public Sub SampleExport()
        DrawClear(ActEdt)
        SetCommandHelp(ActEdt, "")
        Const regApp As String = "SecSmpExp"
        '''''''''''''''''''''''''''''''''''''''''''''
        ' Select the Alignment
        '''''''''''''''''''''''''''''''''''''''''''''
        Dim aliUserData As AlignInfo = SelectAlignment()
        If Not aliUserData.HorOid.IsValid Then Exit Sub
        Using acTrans As Transaction = ActDbs.TransactionManager.StartTransaction
            '''''''''''''''''''''''''''''''''''''''''''''
            ' Prepare Surface
            '''''''''''''''''''''''''''''''''''''''''''''
            Dim surInfo As SurfaceInfo = EditorSelect()
            If surInfo.ValRes Then
                '''''''''''''''''''''''''''''''''''''
                ' Look for Series Name
                '''''''''''''''''''''''''''''''''''''
                Dim seriesName As String = ComSections.ChooseSeriesName(aliUserData.HorOid)
                If GenStrings.IsValid(seriesName) Then
                    '''''''''''''''''''''''''''''''''''''
                    ' Get All Samples Based on Alignment & Series
                    '''''''''''''''''''''''''''''''''''''
                    Dim secLst As Dictionary(Of Double, ObjectId) = ComSections.GetSampleIds(aliUserData.HorOid, seriesName, False)
                    If secLst.Count > 0 Then
                        '''''''''''''''''''''''''''''''''''''
                        ' Prompt for Offset(s)
                        '''''''''''''''''''''''''''''''''''''
                        EchoString(ActEdt, "DS> Enter All to process all Tin intersections crossing sample,", True)
                        EchoString(ActEdt, "DS> or specific offsets separated by commas (like -10,0,10).", True)
                        Dim genOp1 As New IntelliCAD.EditorInput.PromptStringOptions(vbCrLf & "DS> Desired Offsets:")
                        genOp1.DefaultValue = "All"
                        Dim genPr1 As IntelliCAD.EditorInput.PromptResult = ActEdt.GetString(genOp1)
                        If genPr1.Status = GizmoEditor.PromptStatus.OK Then
                            '''''''''''''''''''''''''''''''''''''
                            ' Request Create Points
                            '''''''''''''''''''''''''''''''''''''
                            Dim genOp2 As New IntelliCAD.EditorInput.PromptKeywordOptions(vbLf & "DS> Generate CogoPoints:")
                            genOp2.Keywords.Add("Yes")
                            genOp2.Keywords.Add("No")
                            genOp2.AllowNone = True
                            ' The Yes or No answer on creating points is stored like the other
                            ' choices. No is the default until an answer is stored.
                            genOp2.Keywords.Default = CType(GenRegistry.RegGetValue("MapWorks", regApp, "GenPts", "No"), String)
                            Dim genPr2 As IntelliCAD.EditorInput.PromptResult = ActEdt.GetKeywords(genOp2)
                            If genPr2.Status = GizmoEditor.PromptStatus.OK Then
                                GenRegistry.RegPutValue("MapWorks", regApp, "GenPts", genPr2.StringResult)
                                '''''''''''''''''''''''''''''''''''''''''''''''''''''''''
                                ' Loop Through Selected Sections
                                '''''''''''''''''''''''''''''''''''''''''''''''''''''''''
                                Dim secOff As New List(Of Double)
                                If genPr1.StringResult <> "All" Then
                                    Dim prmAry As New List(Of String)(genPr1.StringResult.Split(","))
                                    For Each secStr In prmAry
                                        secOff.Add(GenStrings.ToDouble(secStr))
                                    Next
                                End If
                                EchoString(ActEdt, "DS> (" & secLst.Count & ") Sample Objects Found ...", False)
                                Dim myCog As New List(Of SurveyPoint)
                                ' secSeries, for example "Main-XS", names the layer of the points
                                ' and is passed to Points.Add.
                                Dim secSeries As String = aliUserData.AliNam & "-" & seriesName
                                Using dvw As New System.Windows.Forms.DataGridView
                                    dvw.AllowUserToAddRows = False
                                    dvw.RowHeadersVisible = False 'Don't draw leftmost triangles
                                    dvw.Columns.Add("Station", "Station")
                                    dvw.Columns.Add("Offset", "Offset")
                                    dvw.Columns.Add("Northing", "Northing")
                                    dvw.Columns.Add("Easting", "Easting")
                                    dvw.Columns.Add("Elevation", "Elevation")
                                    dvw.Tag = "Section Sample Report"
                                    '''''''''''''''''''''''''''''''''''''''''''''''''''''''''
                                    ' Loop Through Selected Sections
                                    '''''''''''''''''''''''''''''''''''''''''''''''''''''''''
                                    For Each secItm As KeyValuePair(Of Double, ObjectId) In secLst
                                        ' The station row fills only the station column. The rows
                                        ' added below for its points leave that column empty.
                                        Dim indxPhy As Integer = dvw.Rows.Add()
                                        dvw(0, indxPhy).Value = secItm.Key
                                        Dim secSort As New SortedDictionary(Of Double, Point3d)
                                        Dim secSort9 As New SortedDictionary(Of Double, Point3d)
                                        Dim secPnts As List(Of Point3d) = ComSections.GetSamplePoints(secItm.Value, False)
                                        '''''''''''''''''''''''''''''''''''''''''''''''''''''''''
                                        ' Create Proposed Output Elevations with Field Name
                                        '''''''''''''''''''''''''''''''''''''''''''''''''''''''''
                                        If genPr1.StringResult = "All" Then
                                            ' In All mode, Surfaces.Samples gives the sample's
                                            ' points against the surface. Each point is keyed by
                                            ' its signed alignment offset, so the rows run from
                                            ' the most negative offset to the most positive.
                                            ' Points where StationOffset fails are dropped, and
                                            ' two points with the same offset make Add throw.
                                            Dim secSurPnts As List(Of Point3d) = Surfaces.Samples(surInfo.SurNam, secPnts)
                                            If secSurPnts.Count > 0 Then
                                                For Each secSurPnt As Point3d In secSurPnts
                                                    Dim secOffSta As Double = 0
                                                    Dim secOffOfs As Double = 0
                                                    If Alignments.StationOffset(aliUserData.HorOid, secSurPnt.Y, secSurPnt.X, secOffSta, secOffOfs) Then
                                                        secSort.Add(secOffOfs, secSurPnt)
                                                    End If
                                                Next
                                            Else
                                                EchoString(ActEdt, "DS> Station [" & secItm.Key & "] No Sample Points Found !!!", True)
                                            End If
                                        Else
                                            Dim secSurPntR As New Point3d
                                            For Each secPnt As Point3d In secPnts
                                                Dim secOffSta As Double = 0
                                                Dim secOffOfs As Double = 0
                                                If Alignments.StationOffset(aliUserData.HorOid, secPnt.Y, secPnt.X, secOffSta, secOffOfs) Then
                                                    secSort9.Add(secOffOfs, secPnt)
                                                End If
                                            Next
                                            ' Offset mode works from the sample's own vertices,
                                            ' sorted by offset, and needs one vertex at offset
                                            ' exactly 0, the alignment crossing. Without it the
                                            ' section gets no point rows.
                                            If secSort9.ContainsKey(0) Then
                                                Dim secPntL As New List(Of Point3d)
                                                Dim secPntR As New List(Of Point3d)
                                                For Each secPnt As KeyValuePair(Of Double, Point3d) In secSort9
                                                    If secPnt.Key < 0 Then
                                                        secPntL.Add(secPnt.Value)
                                                    ElseIf secPnt.Key > 0 Then
                                                        secPntR.Add(secPnt.Value)
                                                    ElseIf secPnt.Key = 0 Then
                                                        secPntL.Add(secPnt.Value)
                                                        secPntR.Add(secPnt.Value)
                                                        secSurPntR = secPnt.Value
                                                    End If
                                                Next
                                                ' The left side is sorted ascending, as in -30, -10,
                                                ' 0, so reversing it makes it start at the centre
                                                ' vertex. The right side, as in 0, 10, 30, already
                                                ' starts there. Both polylines therefore begin at
                                                ' the crossing.
                                                secPntL.Reverse()
                                                Dim polyL As Polyline = SupExtPoint3d.ToPolyline(secPntL)
                                                Dim polyR As Polyline = SupExtPoint3d.ToPolyline(secPntR)
                                                ' A negative offset is measured as a distance along
                                                ' the left polyline from the centre, a positive one
                                                ' along the right polyline, and 0 takes the centre
                                                ' vertex. The elevation then comes from the surface.
                                                ' Example: -10 takes the point 10 units along the
                                                ' left part of the sample line.
                                                For Each secOffset As Double In secOff
                                                    Dim secSurPnt As New Point3d
                                                    If secOffset < 0 Then
                                                        secSurPnt = SupExtCurve.PointAtDist(polyL, Math.Abs(secOffset), False)
                                                    ElseIf secOffset > 0 Then
                                                        secSurPnt = SupExtCurve.PointAtDist(polyR, Math.Abs(secOffset), False)
                                                    ElseIf secOffset = 0 Then
                                                        secSurPnt = secSurPntR
                                                    End If
                                                    Dim secElev As Double = Surfaces.ElevAtPoint(secSurPnt, surInfo.SurNam)
                                                    ' Listing the same offset twice makes
                                                    ' SortedDictionary.Add throw.
                                                    secSort.Add(secOffset, New Point3d(secSurPnt.X, secSurPnt.Y, secElev))
                                                Next
                                                polyL.Dispose()
                                                polyR.Dispose()
                                            End If
                                            secSort9.Clear()
                                        End If
                                        '''''''''''''''''''''''''''''''''''''''''''''''''''''''''
                                        ' Build Report Entries
                                        '''''''''''''''''''''''''''''''''''''''''''''''''''''''''
                                        For Each secElev As KeyValuePair(Of Double, Point3d) In secSort
                                            ' Each point becomes a SurveyPoint with an automatic
                                            ' number and a description such as "S:1250.000
                                            ' O:-10.000", built from station and offset with three
                                            ' decimals.
                                            Dim myCogo As New SurveyPoint
                                            myCogo.Point = "<Auto>"
                                            myCogo.Northing = secElev.Value.Y
                                            myCogo.Easting = secElev.Value.X
                                            myCogo.Elevation = secElev.Value.Z
                                            myCogo.RawDescription = "S:" & secItm.Key.ToString("F3") & " O:" & secElev.Key.ToString("F3")
                                            myCogo.Layer = secSeries
                                            myCog.Add(myCogo)
                                            Dim indxLoc As Integer = dvw.Rows.Add()
                                            dvw(1, indxLoc).Value = secElev.Key.ToString("F3")
                                            dvw(2, indxLoc).Value = secElev.Value.Y.ToString("F3")
                                            dvw(3, indxLoc).Value = secElev.Value.X.ToString("F3")
                                            dvw(4, indxLoc).Value = secElev.Value.Z.ToString("F3")
                                        Next
                                    Next
                                    '''''''''''''''''''''''''''''''''''''''''''''''''''''''''
                                    ' Draw 5px-Dot
                                    '''''''''''''''''''''''''''''''''''''''''''''''''''''''''
                                    If genPr2.StringResult = "No" Then
                                        For Each myCogo As SurveyPoint In myCog
                                            DrawDot(ActEdt, myCogo.Location, 5)
                                        Next
                                    End If
                                    SupExtDataGrid.PromptOutput(dvw)
                                End Using
                                ' Points.Add returns the ids of the points it made. Fewer ids than
                                ' requested points only produce an error message, and the command
                                ' ends normally.
                                If genPr2.StringResult = "Yes" Then
                                    Dim createPnts As New List(Of ObjectId)
                                    createPnts = Points.Add(myCog, True, secSeries)
                                    If createPnts.Count < myCog.Count Then EchoString(ActEdt, "DS> Error Creating One or More Points !!!", True)
                                Else
                                    For Each myCogo As SurveyPoint In myCog
                                        DrawDot(ActEdt, myCogo.Location, 5)
                                    Next
                                End If
                            End If
                        End If
                    Else
                        EchoString(ActEdt, "DS> No Sample Objects Found !!!", True)
                    End If
                End If
            End If
            acTrans.Commit()
        End Using
    End Sub

    ''' <summary>
    ''' Sets the offset and elevation extents of the selected section views. It can switch them back
    ''' to automatic fitting, fit each view to its own data rounded by a step, or give all of them
    ''' one set of values from the user. The method and the rounding step are remembered in the
    ''' registry.
    ''' </summary>
    Public Sub ViewResize()
        SetCommandHelp(ActEdt, "")
        Const regApp As String = "SecVueSiz"
        Using acTrans As Transaction = ActDbs.TransactionManager.StartTransaction
            '''''''''''''''''''''''''''''''''''''''''''''''''''''''''
            ' Select Section(s)
            '''''''''''''''''''''''''''''''''''''''''''''''''''''''''
            Dim secView As List(Of ComSections.SectViewData) = ComSections.ViewGetSelection(False)
            If secView.Count > 0 Then
                '''''''''''''''''''''''''''''''''''''''''''''''''''''''''
                ' Rounding To Value Question
                '''''''''''''''''''''''''''''''''''''''''''''''''''''''''
                Dim genOp1 As New IntelliCAD.EditorInput.PromptKeywordOptions(vbLf & "DS> Method:")
                genOp1.Keywords.Add("Automatic")
                genOp1.Keywords.Add("Minimal")
                genOp1.Keywords.Add("Specified")
                genOp1.AllowNone = True
                genOp1.Keywords.Default = CType(GenRegistry.RegGetValue("MapWorks", regApp, "PriMth", "Specified"), String)
                Dim genPr1 As IntelliCAD.EditorInput.PromptResult = ActEdt.GetKeywords(genOp1)
                If genPr1.Status = GizmoEditor.PromptStatus.OK Then
                    GenRegistry.RegPutValue("MapWorks", regApp, "PriMth", genPr1.StringResult)
                    Select Case genPr1.StringResult
                        ''''''''''''''''''''''''''''''''''''''''''''''''''''''''
                        ' Automatic Fit Section
                        ''''''''''''''''''''''''''''''''''''''''''''''''''''''''
                        Case "Automatic"
                            For Each myView As ComSections.SectViewData In secView
                                ComSections.ViewSetAutoStatus(myView.OidVal, True)
                            Next
                            ''''''''''''''''''''''''''''''''''''''''''''''''''''''''
                            ' Automatic With Rounding Fit Section
                            ''''''''''''''''''''''''''''''''''''''''''''''''''''''''
                        Case "Minimal"
                            Dim genOp2 As New IntelliCAD.EditorInput.PromptDoubleOptions(vbCrLf & "DS> Round To:")
                            ' The rounding step defaults to the stored value, or to 5.0 when none
                            ' is stored yet.
                            genOp2.DefaultValue = CType(GenRegistry.RegGetValue("MapWorks", regApp, "RndVal", 5.0), Double)
                            Dim genPr2 As IntelliCAD.EditorInput.PromptDoubleResult = ActEdt.GetDouble(genOp2)
                            If genPr2.Status <> GizmoEditor.PromptStatus.OK Then Exit Sub
                            GenRegistry.RegPutValue("MapWorks", regApp, "RndVal", genPr2.Value)
                            For Each myView As ComSections.SectViewData In secView
                                Dim nowOfsLft As Double = Double.MaxValue
                                Dim nowOfsRgt As Double = Double.MinValue
                                Dim nowElvMin As Double = Double.MaxValue
                                Dim nowElvMax As Double = Double.MinValue
                                '''''''''''''''''''''''''''''''''''''''''''''''''
                                ' Capture Section View 
                                ''''''''''''''''''''''''''''''''''''''''''''''''
                                Dim cutLevPnts As List(Of List(Of Point2d)) = ComSections.ViewGetPoints(myView.OidVal)
                                For Each cutPnts In cutLevPnts
                                    For Each cutPnt2 As Point2d In cutPnts
                                        nowOfsLft = Math.Min(nowOfsLft, cutPnt2.X)
                                        nowOfsRgt = Math.Max(nowOfsRgt, cutPnt2.X)
                                        nowElvMin = Math.Min(nowElvMin, cutPnt2.Y)
                                        nowElvMax = Math.Max(nowElvMax, cutPnt2.Y)
                                    Next
                                Next
                                ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
                                ' Manually Set Section View Parameters 
                                ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
                                ComSections.ViewSetAutoStatus(myView.OidVal, False)
                                myView.OfsLft = GenDouble.RoundBy(nowOfsLft, -genPr2.Value)
                                myView.OfsRgt = GenDouble.RoundBy(nowOfsRgt, +genPr2.Value)
                                myView.ElvMin = GenDouble.RoundBy(nowElvMin, -genPr2.Value)
                                myView.ElvMax = GenDouble.RoundBy(nowElvMax, +genPr2.Value)
                                ComSections.ViewSetParameters(myView)
                            Next
                            ''''''''''''''''''''''''''''''''''''''''''''''''''''''''
                            ' Manually Set All to Specified Values
                            ''''''''''''''''''''''''''''''''''''''''''''''''''''''''
                        Case "Specified"
                            Dim newOfsLft As Double = Double.MaxValue
                            Dim newOfsRgt As Double = Double.MinValue
                            Dim newElvMin As Double = Double.MaxValue
                            Dim newElvMax As Double = Double.MinValue
                            ''''''''''''''''''''''''''''''''''''''''''''''''''''''''
                            ' First Determine Max / Min of Views selected
                            ''''''''''''''''''''''''''''''''''''''''''''''''''''''''
                            For Each myView As ComSections.SectViewData In secView
                                newOfsLft = Math.Min(newOfsLft, myView.OfsLft)
                                newOfsRgt = Math.Max(newOfsRgt, myView.OfsRgt)
                                newElvMin = Math.Min(newElvMin, myView.ElvMin)
                                newElvMax = Math.Max(newElvMax, myView.ElvMax)
                            Next
                            Dim genOp2 As New IntelliCAD.EditorInput.PromptDoubleOptions(vbCrLf & "DS> Offset Left:")
                            genOp2.DefaultValue = newOfsLft
                            Dim genPr2 As IntelliCAD.EditorInput.PromptDoubleResult = ActEdt.GetDouble(genOp2)
                            ' Cancelling any of the four prompts leaves the Sub at once, before
                            ' any view is changed.
                            If genPr2.Status = GizmoEditor.PromptStatus.OK Then newOfsLft = genPr2.Value Else Exit Sub
                            Dim genOp3 As New IntelliCAD.EditorInput.PromptDoubleOptions(vbCrLf & "DS> Offset Right:")
                            genOp3.DefaultValue = newOfsRgt
                            Dim genPr3 As IntelliCAD.EditorInput.PromptDoubleResult = ActEdt.GetDouble(genOp3)
                            If genPr3.Status = GizmoEditor.PromptStatus.OK Then newOfsRgt = genPr3.Value Else Exit Sub
                            Dim genOp4 As New IntelliCAD.EditorInput.PromptDoubleOptions(vbCrLf & "DS> Elevation Min:")
                            genOp4.DefaultValue = newElvMin
                            Dim genPr4 As IntelliCAD.EditorInput.PromptDoubleResult = ActEdt.GetDouble(genOp4)
                            If genPr4.Status = GizmoEditor.PromptStatus.OK Then newElvMin = genPr4.Value Else Exit Sub
                            Dim genOp5 As New IntelliCAD.EditorInput.PromptDoubleOptions(vbCrLf & "DS> Elevation Max:")
                            genOp5.DefaultValue = newElvMax
                            Dim genPr5 As IntelliCAD.EditorInput.PromptDoubleResult = ActEdt.GetDouble(genOp5)
                            If genPr5.Status = GizmoEditor.PromptStatus.OK Then newElvMax = genPr5.Value Else Exit Sub
                            ''''''''''''''''''''''''''''''''''''''''''''''''''''''''
                            ' Loop through the selected Sections
                            ''''''''''''''''''''''''''''''''''''''''''''''''''''''''
                            For Each myView As ComSections.SectViewData In secView
                                myView.OfsLft = newOfsLft
                                myView.OfsRgt = newOfsRgt
                                myView.ElvMin = newElvMin
                                myView.ElvMax = newElvMax
                                ComSections.ViewSetAutoStatus(myView.OidVal, False)
                                ComSections.ViewSetParameters(myView)
                            Next
                    End Select
                End If
            End If
            acTrans.Commit()
        End Using
    End Sub
#End Region

End Module
