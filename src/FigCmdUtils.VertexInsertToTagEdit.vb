' Provides three interactive commands on linear figures: one inserts vertices into a polyline, one
' removes vertices lying on a straight run, and one puts temporary elevation tags at vertices so
' their elevations can be edited. Each command reads a figure's vertices through
' GenFigures.GetData, changes that list and writes it back inside a transaction, so the figure's
' new vertex order is the order of the rebuilt list. Distance-based insertion orders vertices by
' their plan distance along a flattened curve and then takes the new point on the 3D figure. Tag
' editing attaches xdata to each MText tag that points back to the figure handle and vertex index,
' then runs a prompt loop that works through that xdata. At the end it erases every tag and
' unregisters the xdata application.
Imports IntelliCAD
Imports IntelliCAD.EditorInput
Imports Teigha.DatabaseServices
Imports Teigha.Geometry
Imports DotNetSupp
Imports System.Windows.Forms

Partial Module FigCmdUtils

    ''' <summary>
    ''' The EchoString messages below write "DS&gt; " out literally, so changing this constant
    ''' changes only the prompts built from it.
    ''' </summary>
    Private Const MDS As String = "DS> " 'Prompt prefix

#Region "Vertex Commands"

    ' Version.Build = 126 Za Vertex Insert
    Public Sub VertexInsert()
        ' ***
        Dim oEd As Editor = ActEdt()
        ' ***
        SetCommandHelp(oEd, "")
        ' ***
        ' GMINSERT
        ' ***
        Dim sPrmOptn As String
        ' ***
        Dim oCoord As PromptDistanceOptions
        Dim oCoordRslt As PromptDoubleResult
        ' *** 
        Dim oPrmOptn As PromptKeywordOptions
        Dim oPrmRslt As PromptResult
        ' ***
        Dim oPrmVar As PromptPointOptions
        Dim oVarRslt As PromptPointResult
        ' ***
        Dim oBefore As PromptPointResult
        ' ***
        Dim iSaveOsMode As Short
        ' ***
        Dim oPrmEnt As PromptEntityOptions
        Dim oEntRslt As PromptEntityResult
        ' ***
        oPrmEnt = New PromptEntityOptions(vbLf & MDS & "Select Figure:")
        ' VertexInsert: the user picks one figure and its vertices are marked on screen, then one
        ' keyword chooses how new vertices are placed. Distance, Picked and Relative each repeat
        ' until Enter or cancel, and each inserted vertex is committed in its own transaction.
        oPrmEnt.SetRejectMessage(vbLf & MDS & "Selection Error !")
        ' Only these polyline classes are accepted, since the insert options cast the figure to
        ' Curve and rebuild its vertex list.
        oPrmEnt.AddAllowedClass(GetType(Polyline), True)
        oPrmEnt.AddAllowedClass(GetType(Polyline2d), True)
        oPrmEnt.AddAllowedClass(GetType(Polyline3d), True)
        ' ***
        oEntRslt = oEd.GetEntity(oPrmEnt)
        If oEntRslt.Status = PromptStatus.OK Then
            ' --- 
            Dim oFig As Entity
            Dim oPts As List(Of Point3d)
            ' ***
            ' *** Wrap The ENTIRE Operation In A Transaction ***
            Using oTrans As Transaction = ActDbs().TransactionManager.StartTransaction()
                ' *** BEGIN Transaction *** 
                ' ***
                oFig = oEntRslt.ObjectId.GetObject(OpenMode.ForRead)
                ' Only the vertex positions are needed here, to mark them; the figure is opened
                ' ForRead and not changed.
                oPts = Vertex3dList.Points(GenFigures.GetData(oFig))
                ' The pointer sits at the first vertex and aims at the second, which shows the
                ' direction in which distances are measured below; this step needs a figure with
                ' at least two vertices.
                oEd.DrawPointer(oPts(0), Azimuth(oPts(0), oPts(1)))
                ' ***
                For i As Integer = 1 To oPts.Count - 1
                    ' The remaining vertices get plain dots; all these temporary marks stay until
                    ' DrawClear at the end of the command.
                    oEd.DrawDot(oPts(i))
                Next
                ' ***
                GenStrings.SplitLast(oFig.GetType().ToString(), ".")
                ' ***
                ' *** End Transaction
                '
                oTrans.Commit()
            End Using
            ' ***
            oPrmOptn = New PromptKeywordOptions(vbCrLf & MDS & "Option:")
            oPrmOptn.Keywords.Add("Distance")
            oPrmOptn.Keywords.Add("Picked")
            oPrmOptn.Keywords.Add("Relative")
            ' ***
            oPrmRslt = oEd.GetKeywords(oPrmOptn)
            ' A chosen keyword may come back as Keyword rather than OK, so both statuses are
            ' accepted; Enter or cancel skips straight to clearing the marks.
            If oPrmRslt.Status = PromptStatus.OK Or oPrmRslt.Status = PromptStatus.Keyword Then
                ' ***
                sPrmOptn = oPrmRslt.StringResult
                Select Case sPrmOptn
                    Case "Distance"
                        ' ***
                        Dim bFlag As Boolean = False
                        ' ***
                        While Not bFlag
                            ' Each pass reopens the figure and recomputes distances from its
                            ' current vertices, so a vertex inserted on the previous pass is
                            ' already counted.
                            Using oTrans As Transaction = ActDbs().TransactionManager.StartTransaction()
                                ' Holds the largest vertex distance, which is echoed as the upper
                                ' end of the accepted range.
                                Dim sglLength As Double = Double.MinValue
                                ' Vertices are keyed by plan distance along the curve. Enumerating
                                ' the sorted dictionary therefore returns them in travel order,
                                ' which is how a new vertex lands between its neighbours.
                                Dim dic As New SortedDictionary(Of Double, Vertex3d)

                                Dim Fig As Entity = oEntRslt.ObjectId.GetObject(OpenMode.ForWrite)
                                Dim pd As List(Of Vertex3d) = GenFigures.GetData(Fig)

                                Dim crv As Teigha.DatabaseServices.Curve = DirectCast(Fig, Teigha.DatabaseServices.Curve)
                                ' Distances are measured on a flattened copy so that elevation
                                ' changes don't lengthen segments; the copy is disposed at the end
                                ' of each pass.
                                Dim flat As Teigha.DatabaseServices.Curve = SupExtCurve.Flattened(crv)

                                For Each ptd As Vertex3d In pd
                                    ' Each vertex point is flattened as well, so it lies on the
                                    ' flattened curve where GetDistAtPoint can find it.
                                    Dim dist As Double = flat.GetDistAtPoint(ptd.Point.Flattened)
                                    dic.Add(dist, ptd)
                                    ' ***
                                    sglLength = Math.Max(sglLength, dist)
                                Next
                                '
                                oEd.EchoString("DS> Acceptable Values 0.0 to " & sglLength.ToString("F2") & " ...", True)
                                ' ***
                                oCoord = New PromptDistanceOptions(vbCrLf & MDS & "Vertex Distance:")
                                ' AllowNone lets Enter end the loop, because any status other than
                                ' OK sets bFlag.
                                oCoord.AllowNone = True
                                oCoordRslt = oEd.GetDistance(oCoord)
                                '
                                If oCoordRslt.Status = PromptStatus.OK Then
                                    ' Example: with vertices at distances 0, 10 and 25, an entry
                                    ' of 15 gives keys 0, 10, 15 and 25, so the new vertex goes
                                    ' between the second and third.
                                    Dim param As Double = flat.GetParameterAtDistance(oCoordRslt.Value)
                                    Dim ptd As New Vertex3d(crv.GetPointAtParameter(param))
                                    ' A distance that lands exactly on an existing vertex adds
                                    ' nothing, as that vertex is already there.
                                    If Not dic.ContainsKey(oCoordRslt.Value) Then dic.Add(oCoordRslt.Value, ptd)
                                    oEd.DrawDot(ptd.Point)
                                    ' The list is emptied and refilled from the dictionary, so its
                                    ' order becomes distance order rather than the figure's
                                    ' original order.
                                    pd.Clear()

                                    For Each kvp As KeyValuePair(Of Double, Vertex3d) In dic
                                        pd.Add(kvp.Value)
                                    Next

                                    ' SetData writes the reordered list back to the figure, which
                                    ' was opened ForWrite in this transaction.
                                    SetData(Fig, pd)
                                Else
                                    bFlag = True
                                End If

                                flat.Dispose()
                                ' Committing on every pass means each insertion stands even if a
                                ' later prompt is cancelled.
                                oTrans.Commit()
                            End Using
                        End While
                    Case "Picked"
                        ' bFlag is set True at the top of each pass and reset only after a
                        ' successful insert, so cancelling either point prompt ends the loop.
                        Dim bFlag As Boolean = False
                        ' ***
                        While Not bFlag
                            ' ***
                            bFlag = True
                            oPrmVar = New PromptPointOptions(vbCrLf & MDS & "Point to Insert: ")
                            oPrmVar.AllowNone = True
                            ' OSMODE is set to 1 (endpoint snap) only after the insert point is
                            ' chosen, so the After Vertex pick snaps onto an existing vertex. The
                            ' saved value is restored whether or not that pick succeeds.
                            oVarRslt = oEd.GetPoint(oPrmVar)
                            ' ***
                            If oVarRslt.Status = PromptStatus.OK Then
                                ' ***
                                iSaveOsMode = ApplicationServices.Core.Application.GetSystemVariable("OSMODE")
                                ' ***
                                ApplicationServices.Core.Application.SetSystemVariable("OSMODE", 1)
                                ' ***
                                oBefore = oEd.GetPoint(vbCrLf & MDS & "After Vertex: ")
                                ' ***
                                If oBefore.Status = PromptStatus.OK Then
                                    '
                                    Using oTrans As Transaction = ActDbs().TransactionManager.StartTransaction()
                                        '
                                        Dim Fig As Entity = oEntRslt.ObjectId.GetObject(OpenMode.ForWrite)
                                        Dim pd As List(Of Vertex3d) = GenFigures.GetData(Fig)
                                        ' The snapped point is found in the vertex list and the
                                        ' new vertex is inserted right after it, so the direction
                                        ' of travel decides which neighbour it follows.
                                        Dim index As Integer = Vertex3dList.IndexOf(pd, oBefore.Value)
                                        '
                                        pd.Insert(index + 1, New Vertex3d(oVarRslt.Value))
                                        oEd.DrawDot(oVarRslt.Value)
                                        SetData(Fig, pd)
                                        ' ***
                                        oTrans.Commit()
                                        ' bFlag is reset only after the commit, so the loop asks
                                        ' for another point.
                                        bFlag = False
                                    End Using
                                End If
                                ' ***
                                ApplicationServices.Core.Application.SetSystemVariable("OSMODE", iSaveOsMode)
                            End If
                        End While
                    ' Relative: one reference vertex is snapped once. Each distance entered
                    ' afterwards is measured along the figure from that same vertex, not from the
                    ' last vertex inserted.
                    Case "Relative"
                        '
                        iSaveOsMode = ApplicationServices.Core.Application.GetSystemVariable("OSMODE")
                        ' ***
                        ApplicationServices.Core.Application.SetSystemVariable("OSMODE", 1)
                        ' ***
                        oBefore = oEd.GetPoint(vbCrLf & MDS & "After Vertex: ")
                        ' OSMODE is restored straight after the reference pick, before any
                        ' distance prompt. If that pick failed, the loop below runs once, does
                        ' nothing and ends, because bFlag stays True.
                        ApplicationServices.Core.Application.SetSystemVariable("OSMODE", iSaveOsMode)
                        '
                        Dim bFlag As Boolean = False
                        '
                        While Not bFlag
                            '
                            bFlag = True
                            '
                            If oBefore.Status = PromptStatus.OK Then
                                '
                                oCoord = New PromptDistanceOptions(vbCrLf & MDS & "Vertex Distance:")
                                oCoord.AllowNone = True
                                ' Enter or cancel leaves bFlag True and ends the option; each
                                ' accepted distance repeats the loop.
                                oCoordRslt = oEd.GetDistance(oCoord)
                                '
                                If oCoordRslt.Status = PromptStatus.OK Then
                                    ' ***
                                    Using oTrans As Transaction = ActDbs().TransactionManager.StartTransaction()
                                        '
                                        Dim Fig As Entity = oEntRslt.ObjectId.GetObject(OpenMode.ForWrite)
                                        Dim pd As List(Of Vertex3d) = GenFigures.GetData(Fig)
                                        '
                                        ' *** 
                                        Dim crv As Teigha.DatabaseServices.Curve = DirectCast(Fig, Teigha.DatabaseServices.Curve)
                                        ' ***
                                        Dim flat As Teigha.DatabaseServices.Curve = SupExtCurve.Flattened(crv)

                                        ' Vertices are keyed by plan distance as in the Distance
                                        ' option, so the rebuilt list comes out in travel order.
                                        Dim dic As New SortedDictionary(Of Double, Vertex3d)
                                        For Each vert As Vertex3d In pd
                                            Dim dist As Double = flat.GetDistAtPoint(vert.Point.Flattened)
                                            dic.Add(dist, vert)
                                        Next

                                        ' The reference pick is projected onto the flattened
                                        ' curve, so a pick near the figure still gives a position
                                        ' on it. That position's distance plus the entered offset
                                        ' becomes the new vertex's distance.
                                        Dim pnt As Point3d = flat.GetClosestPointTo(oBefore.Value, False)
                                        ' Example: a reference vertex at 10 and an offset of 5
                                        ' give 15. Entering 5 again gives 15 once more, which is
                                        ' already a key, so only the first entry adds a vertex.
                                        Dim newDist As Double = flat.GetDistAtPoint(pnt) + oCoordRslt.Value
                                        ' As in the Distance option, the plan distance is found on
                                        ' the flattened curve and the point taken on the 3D figure
                                        ' at that parameter, so it keeps the figure's elevation.
                                        Dim newPt As Point3d = crv.GetPointAtParameter(flat.GetParameterAtDistance(newDist))
                                        oEd.DrawDot(newPt)
                                        ' An offset ending exactly on an existing vertex adds
                                        ' nothing, as that vertex is already there.
                                        If Not dic.ContainsKey(newDist) Then dic.Add(newDist, New Vertex3d(newPt))
                                        ' ***
                                        pd.Clear()
                                        For Each kvp As KeyValuePair(Of Double, Vertex3d) In dic
                                            pd.Add(kvp.Value)
                                        Next
                                        ' ***
                                        SetData(Fig, pd)
                                        '
                                        flat.Dispose()
                                        ' ***
                                        oTrans.Commit()
                                    End Using
                                    ' ***
                                    oEd.UpdateScreen()
                                    ' ***
                                    bFlag = False
                                End If
                            End If
                        End While
                End Select
            End If
            ' ***
            oEd.DrawClear()
            ' ***
        End If
    End Sub

    ''' <summary>
    ''' Removes vertices that lie on a straight run: an interior vertex is dropped when the
    ''' direction into it and the direction out of it agree within the entered tolerance. The
    ''' tolerance is kept in the registry between runs, and all selected figures are changed in one
    ''' transaction.
    ''' </summary>
    Public Sub VertexLinear()
        ' ***
        SetCommandHelp(ActEdt, "")
        ' ***
        ' GUBL
        ' ***
        Const REGKEY As String = "FigVtxLin"
        ' ***
        Dim oEd As Editor = ActEdt()
        Dim sPrompt As String = vbLf & MDS & "Select Figures ..."
        '
        oEd.WriteMessage(sPrompt)
        ' ***
        Dim values As New List(Of TypedValue)
        ' ***
        values.Add(New TypedValue(DxfCode.Start, "ARC,LINE,MLINE,POLYLINE,LWPOLYLINE,SPLINE"))
        ' ***
        Dim filter As New SelectionFilter(values.ToArray)
        ' The filter by DXF type names limits the selection to linear entities; Enter or cancel
        ' ends the command with nothing changed.
        Dim oSetRslt As PromptSelectionResult = oEd.GetSelection(filter)
        ' ***
        If oSetRslt.Status = PromptStatus.OK Then
            Dim oPrmVar As PromptDoubleOptions
            Dim oVarRslt As PromptDoubleResult
            ' ***
            oPrmVar = New PromptDoubleOptions(vbCrLf & MDS & "Deflection Tolerance:")
            ' The last accepted tolerance is offered as the default, or 0.05 when none has been
            ' stored; the accepted value is written back right after the prompt.
            oPrmVar.DefaultValue = GenRegistry.RegGetValue("MapWorks", REGKEY, "DefTol", 0.05)
            oVarRslt = oEd.GetDouble(oPrmVar)
            ' ***
            If oVarRslt.Status = PromptStatus.OK Then
                '
                GenRegistry.RegPutValue("MapWorks", REGKEY, "DefTol", oVarRslt.Value)
                '
                Dim ids As New List(Of ObjectId)(oSetRslt.Value.GetObjectIds())
                '
                ' *** Wrap The ENTIRE Operation In A Transaction ***
                Using tm As Transaction = ActDbs.TransactionManager.StartTransaction()
                    ' *** BEGIN Transaction *** 
                    '
                    'Objects
                    For Each id As ObjectId In oSetRslt.Value.GetObjectIds
                        '
                        Dim delList As New List(Of Integer)
                        '
                        Dim Fig As Entity = tm.GetObject(id, OpenMode.ForRead)
                        ' *** 
                        Dim pd As List(Of Vertex3d) = GenFigures.GetData(Fig)
                        '
                        Dim ptPrev As Point3d
                        ' ptPrev holds the previous original vertex and is set at the end of every
                        ' pass. A vertex marked for removal therefore still serves as the back
                        ' neighbour in the next test, and every test uses the figure's original
                        ' points.
                        Dim ptFrom As Point3d
                        Dim ptNext As Point3d
                        ' ***
                        For i As Integer = 0 To pd.Count - 1
                            '
                            ptFrom = pd(i).Point
                            '
                            If i > 0 AndAlso i < pd.Count - 1 Then
                                '
                                ptNext = pd(i + 1).Point
                                '
                                Dim dAng As Double = GenMath.AzimuthNormal(GenDouble.Add(Azimuth(ptFrom, ptPrev), 180))
                                ' *** &&& MODIFICATION ALERT &&& ***
                                ' ***
                                Dim deflect As Double

                                ' dAng reverses the azimuth from the vertex back to its
                                ' predecessor by adding 180, which gives the direction of travel
                                ' into the vertex; deflect is the direction out of it. Example: a
                                ' back azimuth of 270 gives 90 after normalising, and an outgoing
                                ' 90.03 with tolerance 0.05 marks the vertex.
                                deflect = Azimuth(ptFrom, ptNext)

                                '&&& MODIFICATION ALERT &&&

                                If GenDouble.FuzzEqual(dAng, deflect, oVarRslt.Value) Then
                                    ' Only vertices with both neighbours are tested, so the first
                                    ' and last vertices are never removed.
                                    delList.Add(i)
                                End If
                            End If
                            '
                            ptPrev = ptFrom
                        Next
                        ' Figures with nothing to remove are left untouched.
                        If delList.Count > 0 Then
                            '
                            If MapDefault.DisGlyTog Then
                                '
                                For Each ptIndex As Integer In delList
                                    ' With the glyph toggle on, each vertex is marked before it is
                                    ' removed, and the marks remain after the command.
                                    oEd.DrawDot(pd(ptIndex).Point, 4)
                                Next
                                '
                                oEd.EchoString("DS> Use GMCLEAR to remove temporary markers !!!", True)

                            End If
                            ' ***
                            delList.Reverse()

                            ' delList was built in ascending order and then reversed, so removal
                            ' runs from the highest index down and earlier indices stay valid.
                            ' Removing 2 before 5 would shift the old 5 to 4; removing 5 before 2
                            ' does not.
                            For Each index As Integer In delList
                                pd.RemoveAt(index)
                            Next
                            '
                            SetData(Fig, pd)
                        End If
                    Next
                    ' *** END Transaction
                    '
                    tm.Commit()
                End Using
                ' ***
            End If
        End If
    End Sub

    ''' <summary>
    ''' Puts a temporary MText tag showing the elevation at every vertex of the selected figures.
    ''' The user can then edit a vertex elevation by picking its tag, copy a point's Z, change the
    ''' decimals, or move and rotate tags. On exit, all tags are erased and the application name is
    ''' removed.
    ''' </summary>
    Public Sub VertexTagEdit()
        ' ***
        SetCommandHelp(ActEdt(), "")
        ' ***
        ' GUBS
        ' ***
        Const APPNAME As String = "DSMW_TEMPTAG"
        ' ***
        Dim oEd As Editor = ActEdt()
        Dim sPrompt As String = vbLf & MDS & "Select Figures ..."
        '
        oEd.WriteMessage(sPrompt)
        ' ***
        Dim values As New List(Of TypedValue)
        ' ***
        values.Add(New TypedValue(DxfCode.Start, "ARC,LINE,MLINE,POLYLINE,LWPOLYLINE,SPLINE"))
        ' ***
        Dim filter As New SelectionFilter(values.ToArray)
        Dim oSetRslt As PromptSelectionResult = oEd.GetSelection(filter)
        ' ***
        If oSetRslt.Status = PromptStatus.OK Then
            ' ***
            Dim ids As New List(Of ObjectId)
            ' LUPREC supplies the starting number of decimals; the Decimals keyword changes only
            ' this local copy, not the system variable.
            Dim iPrecision As Integer = ApplicationServices.Core.Application.GetSystemVariable("LUPREC")
            Dim db As Database
            ' ***
            ' *** Wrap The ENTIRE Operation In A Transaction ***
            Using trans As Transaction = ActDbs.TransactionManager.StartTransaction()
                ' *** BEGIN Transaction *** 
                '
                Dim mods As BlockTableRecord = ModelSpace(ActDbs, OpenMode.ForWrite)
                db = ActDbs
                ' The application name is registered before any xdata under it is attached to the
                ' tags.
                RegAppAdd(db, APPNAME)
                ' ***
                For Each idFig As ObjectId In oSetRslt.Value.GetObjectIds
                    ' ***
                    Dim pd As List(Of Point3d) = Vertex3dList.Points(GenFigures.GetData(idFig.GetObject(OpenMode.ForRead)))
                    '
                    For i As Integer = 0 To pd.Count - 1
                        '
                        Using oTag As New Teigha.DatabaseServices.MText
                            oTag.SetDatabaseDefaults()
                            ' The tag sits exactly at the vertex, so its Z starts out equal to the
                            ' vertex elevation.
                            oTag.Location = pd(i)

                            ' Example: Z 12.3456 with precision 2 is formatted with "F2" and shows
                            ' 12.35.
                            oTag.Contents = pd(i).Z.ToString("F" & iPrecision.ToString)
                            mods.AppendEntity(oTag)
                            ' The tag is appended to model space and added to the transaction
                            ' before its xdata is set.
                            trans.AddNewlyCreatedDBObject(oTag, True)
                            ' ***
                            Dim sgcList(2) As Short
                            ' The xdata holds the application name, the figure's handle and the
                            ' vertex index. The edit branch reads items 1 and 2 back, so this
                            ' order must stay as it is.
                            Dim cdaList(2) As Object
                            ' ***
                            sgcList(0) = DxfCode.ExtendedDataRegAppName
                            cdaList(0) = APPNAME
                            '
                            sgcList(1) = DxfCode.ExtendedDataHandle
                            cdaList(1) = idFig.Handle
                            '
                            sgcList(2) = DxfCode.ExtendedDataInteger32
                            cdaList(2) = i
                            ' ***
                            XdataSet(oTag, sgcList, cdaList)
                            ' ids collects every tag created here; Decimals rewrites these tags
                            ' and the cleanup after the loop erases them.
                            ids.Add(oTag.ObjectId)
                        End Using
                    Next
                    '
                Next
                ' *** End Transaction
                '
                trans.Commit()
            End Using
            '
            Dim bTagEdt As Boolean = False
            ' ***
            While Not bTagEdt
                ' ***
                Dim oPrmEnt As PromptEntityOptions
                Dim oEntRslt As PromptEntityResult
                ' ***
                oPrmEnt = New PromptEntityOptions(vbLf & MDS & "Select Tag or :")
                oPrmEnt.Keywords.Add("Copy")
                oPrmEnt.Keywords.Add("Decimals")
                oPrmEnt.Keywords.Add("Move")
                oPrmEnt.Keywords.Add("Rotate")
                oPrmEnt.Keywords.Add("eXit")
                ' eXit is the default, and with AllowNone an Enter gives a None status that ends
                ' the loop through the final Else.
                oPrmEnt.Keywords.Default = "eXit"
                oPrmEnt.SetRejectMessage("DS> Selected Object Was Not Mtext !!!")
                ' Any MText can be picked; the xdata check below decides whether it is a tag.
                oPrmEnt.AddAllowedClass(GetType(Teigha.DatabaseServices.MText), True)
                oPrmEnt.AllowNone = True
                ' ***
                oEntRslt = oEd.GetEntity(oPrmEnt)
                If oEntRslt.Status = PromptStatus.OK Then
                    '
                    Using trans As Transaction = ActDbs.TransactionManager.StartTransaction()
                        ' ***
                        Dim idTag As ObjectId = oEntRslt.ObjectId
                        Dim oFig As ObjectId
                        '
                        Dim oMT As Teigha.DatabaseServices.MText = idTag.GetObject(OpenMode.ForWrite)
                        ' XdataGet fills these arrays in the order the tags were written. Leaving
                        ' through Continue While disposes the transaction without a commit, so
                        ' nothing from that pass is kept.
                        Dim sgcList() As Short = Nothing
                        Dim cdaList() As Object = Nothing
                        ' An MText that is not one of the tags has no xdata under APPNAME: the
                        ' prompt comes back.
                        If Not XdataGet(oMT, APPNAME, sgcList, cdaList) Then Continue While
                        ' Item 1 is the figure handle stored at creation, turned back into an
                        ' ObjectId; item 2 is the vertex index into the figure's elevation list.
                        oFig = SupExtObjectId.ObjMix2Oid(cdaList(1))
                        Dim oFigEnt As Entity = oFig.GetObject(OpenMode.ForRead)
                        ' ***
                        Dim padList As List(Of Double) = Vertex3dList.Elevations(GenFigures.GetData(oFigEnt))
                        ' ***
                        Dim indx As Integer = cdaList(2)
                        Dim prmOptn As PromptDoubleOptions
                        Dim prmRslt As PromptDoubleResult
                        ' ***
                        prmOptn = New PromptDoubleOptions(vbCrLf & MDS & "New Elevation:")
                        ' The figure's current elevation at that vertex is offered as the default.
                        prmOptn.DefaultValue = padList(indx)
                        prmRslt = oEd.GetDouble(prmOptn)
                        ' ***
                        If prmRslt.Status = PromptStatus.OK Then
                            ' ***
                            padList(indx) = prmRslt.Value
                            ' ***
                            GenFigures.SetElevList(oFigEnt, padList)
                            ' The figure and the tag text are updated in the same transaction.
                            ' Decimals later rebuilds the text from the tag's location Z, not from
                            ' the figure.
                            oMT.Contents = prmRslt.Value.ToString("F" & iPrecision.ToString)
                            ' ***
                            With oMT
                                SetElevAbsolute(.Location, prmRslt.Value)
                            End With
                        End If
                        ' The commit also runs when the elevation prompt is cancelled, in which
                        ' case nothing has changed.
                        trans.Commit()
                    End Using
                ElseIf oEntRslt.Status = PromptStatus.Keyword Then
                    ' ***
                    Select Case oEntRslt.StringResult
                        Case "Copy"
                            ' *** COPY Tag Elevation ***
                            Dim prmCpy As PromptPointOptions
                            Dim pntRslt As PromptPointResult
                            ' *** 
                            prmCpy = New PromptPointOptions(vbCrLf & MDS & "Copy Point Elev:")
                            pntRslt = oEd.GetPoint(prmCpy)
                            ' ***
                            If pntRslt.Status = PromptStatus.OK Then
                                Clipboard.Clear()
                                ' The picked Z goes to the clipboard as text, after the clipboard
                                ' has been cleared.
                                Clipboard.SetText(pntRslt.Value.Z)
                                oEd.EchoString("DS> Value of (" & pntRslt.Value.Z & ") copyied to clipboard", True)
                            End If

                        Case "Decimals"
                            ' *** CHANGE Decimal Places ***
                            Dim prmDcm As PromptIntegerOptions
                            Dim intRslt As PromptIntegerResult
                            ' ***
                            prmDcm = New PromptIntegerOptions(vbCrLf & MDS & "Decimal Places:")
                            prmDcm.DefaultValue = iPrecision

                            intRslt = oEd.GetInteger(prmDcm)
                            ' Tags are rewritten only when the entered count differs from the
                            ' current one.
                            If intRslt.Status = PromptStatus.OK AndAlso intRslt.Value <> iPrecision Then
                                iPrecision = intRslt.Value

                                Using xTrans As Transaction = ActDbs.TransactionManager.StartTransaction()
                                    Dim oMT As Teigha.DatabaseServices.MText
                                    '
                                    For Each idTag As ObjectId In ids
                                        oMT = idTag.GetObject(OpenMode.ForWrite)
                                        ' Every created tag is reformatted from its own location
                                        ' Z; for example, 12.3456 becomes 12.346 with 3 places.
                                        oMT.Contents = oMT.Location.Z.ToString("F" & iPrecision.ToString)
                                    Next
                                    xTrans.Commit()
                                End Using
                            End If
                        Case "Move"
                            ' *** MOVE Mtext ***
                            Dim tagFilter As New List(Of TypedValue)
                            '

                            tagFilter.Add(New TypedValue(DxfCode.Start, "MTEXT"))
                            ' The xdata application filter limits the selection to tags made by
                            ' this command, so other MText is never moved.
                            tagFilter.Add(New TypedValue(DxfCode.ExtendedDataRegAppName, APPNAME))

                            Dim oPrmSet As New SelectionFilter(tagFilter.ToArray)
                            Dim oTagRslt As PromptSelectionResult = oEd.GetSelection(oPrmSet)
                            '
                            If oTagRslt.Status <> PromptStatus.OK Then
                                ' A cancelled selection or base point returns to the tag prompt
                                ' without moving anything.
                                Continue While
                            End If
                            '
                            Dim ptPrmOptn As New PromptPointOptions(vbCrLf & MDS & "Starting Point:")
                            Dim ptPrmRslt As PromptPointResult = oEd.GetPoint(ptPrmOptn)
                            '
                            If ptPrmRslt.Status <> PromptStatus.OK Then
                                Continue While
                            End If
                            ' ***
                            Using moTrans As Transaction = ActDbs.TransactionManager.StartTransaction()
                                ' *** 
                                SupExtEditor.DragMove(oEd, oTagRslt.Value, ptPrmRslt.Value)
                                ' DragMove does the dragging for the selected tags from the base
                                ' point, and the commit makes the move stand.
                                moTrans.Commit()
                            End Using
                        Case "Rotate"
                            ' *** ROTATE Mtext ***
                            Dim tagFilter As New List(Of TypedValue)
                            tagFilter.Add(New TypedValue(DxfCode.Start, "MTEXT"))
                            tagFilter.Add(New TypedValue(DxfCode.ExtendedDataRegAppName, APPNAME))
                            Dim oPrmSet As New SelectionFilter(tagFilter.ToArray)
                            Dim oTagRslt As PromptSelectionResult = oEd.GetSelection(oPrmSet)
                            '
                            If oTagRslt.Status <> PromptStatus.OK Then
                                Continue While
                            End If
                            ' ***
                            Dim dblPrmOptn As New PromptDoubleOptions(vbCrLf & MDS & "New Angle (Azimuth):")
                            Dim dblPrmRslt As PromptDoubleResult = oEd.GetDouble(dblPrmOptn)

                            If dblPrmRslt.Status <> PromptStatus.OK Then
                                ' Cancelling the angle prompt returns to the tag prompt with no
                                ' change.
                                Continue While
                            End If
                            '
                            Dim dAng As Double = GenMath.Azimuth2Math(dblPrmRslt.Value)

                            ' The entered azimuth is converted by Azimuth2Math, and the same
                            ' rotation is assigned to every selected tag, replacing its earlier
                            ' rotation rather than adding to it.
                            Using moTrans As Transaction = ActDbs.TransactionManager.StartTransaction()
                                Dim oMT As Teigha.DatabaseServices.MText
                                '
                                For Each idTag As ObjectId In oTagRslt.Value.GetObjectIds
                                    oMT = idTag.GetObject(OpenMode.ForWrite)
                                    oMT.Rotation = dAng
                                Next
                                moTrans.Commit()
                            End Using
                        Case "eXit"
                            bTagEdt = True
                    End Select
                Else
                    ' Cancel or Enter at the tag prompt ends editing the same way as eXit.
                    bTagEdt = True
                End If
            End While
            ' *** RESTORE Transaction ***
            ' ***
            Using restrans As Transaction = ActDbs.TransactionManager.StartTransaction()
                ' ***
                ObjectErase(ActDbs, ids)

                ' The commit makes the erase permanent: every tag, moved or rotated, is removed,
                ' and only the elevation edits to the figures remain.
                restrans.Commit()
            End Using

            ' *** UNREGISTER Application ***
            Using unregtrans As Transaction = ActDbs.TransactionManager.StartTransaction()
                ' *** 
                db = ActDbs
                ' The tags are erased first, so by the time the application name is removed no
                ' xdata refers to it.
                RegAppDel(db, APPNAME)

                unregtrans.Commit()
            End Using
        End If
        ' ***
    End Sub

#End Region

End Module
