Imports System.Windows.Forms
Imports Teigha.Geometry
Imports Teigha.DatabaseServices
Imports IntelliCAD.EditorInput
Imports DotNetSupp
Partial Public Class SecConnect
    Private AliInf As Alignments.AlignInfo = Nothing            'Alignment Information
    Private SvyPts As New List(Of SurveyPoint)                  'Survey Points
    Private StaFmt As String = MapDefault.AliStaFmt             'Station Format
    Private ObjKey As String = "SecConPts"                      'Object Key
    ''' <summary>
    ''' Builds one 3D section polyline per distinct rounded station where a survey point lies within
    ''' the centre tolerance of the alignment. Needs a series name and a loaded point group;
    ''' otherwise it only shows a message and the dialog stays open.
    ''' </summary>
    Private Sub Accept_Click(sender As Object, e As EventArgs) Handles Accept.Click
        Dim BtrMdl As BlockTableRecord                                              'Block Table Record
        If SerNam.Text.Length > 0 Then                                              'Series Name
            If SvyPts.Count > 0 Then                                                'Survey Points to Work with
                Using ActTrn As Transaction = SupExtDatabase.ActDbs.TransactionManager.StartTransaction    'Start Transaction
                    BtrMdl = SupExtDatabase.ModelSpace(SupExtDatabase.ActDbs, OpenMode.ForWrite)            'Get Model Space
                    ' The alignment is re-read from the list text, so a pick only counts through
                    ' the name it put in the list. If the alignment is not valid, nothing is
                    ' committed and the dialog still closes.
                    AliInf = Alignments.GetInfo(AliLst.Text)
                    If AliInf.HorOid.IsValid Then
                        If DelOld.Checked Then                                                              'Remove any Previous
                            ' The selection filter matches only entities carrying DSMW_SECSRC
                            ' xdata. Among those, only sections whose series name matches ignoring
                            ' case are erased.
                            If SupExtDatabase.HasAppId(SupExtDatabase.ActDbs, "DSMW_SECSRC") Then           'APP ID is Present
                                Dim tvs As New List(Of TypedValue)                                          'Selection Filer
                                tvs.Add(New TypedValue(1001, "DSMW_SECSRC"))                                'Only Sections that came 
                                Dim sf As New SelectionFilter(tvs.ToArray)                                  'Selection Filer
                                Dim PmtSSRes As PromptSelectionResult = SupExtEditor.ActEdt.SelectAll(sf)   'Select Section Lines
                                If PmtSSRes.Value IsNot Nothing Then                                        'Selection Set Made
                                    For Each SecOid As ObjectId In PmtSSRes.Value.GetObjectIds              'Loop thru Selections
                                        Dim SecInf As ComSections.SectionInfo = ComSections.GetSectionInfo(SecOid.GetObject(OpenMode.ForRead), False)   'Section Information
                                        If SecInf.SerNam.ToUpper = SerNam.Text.ToUpper Then                 'Series Name Found
                                            SupExtDatabase.ObjectErase(SupExtDatabase.ActDbs, SecOid)       'Erase Section
                                        End If
                                    Next
                                End If
                            End If
                        End If
                        Dim StaLst As New List(Of Double)                                                   'List of Stations to Create
                        ' Points within this distance of the alignment seed the stations. With
                        ' 0.5, a point at offset 0.4 seeds a station and one at 0.6 does not.
                        Dim MaxOff As Double = GenStrings.ToDouble(CenTol.Text)                             'Working Tolerance
                        For Each SvyPt As SurveyPoint In SvyPts                                             'Loop thru Survey
                            Dim Sta As Double, Off As Double                                                'Station and Offset
                            If Alignments.StationOffset(AliInf.HorOid, SvyPt.Northing, SvyPt.Easting, Sta, Off) Then     'Project to Alignment
                                If Math.Abs(Off) <= MaxOff Then                                             'Within Center Line Tolerance
                                    ' The station is rounded to 2 places, and duplicates are kept.
                                    ' Points at 12.338 and 12.341 both add 12.34, and the second
                                    ' pass at that station finds only points the first pass left.
                                    StaLst.Add(GenDouble.RoundTo(Sta, 2))                                   'Add to List
                                End If
                            End If
                        Next
                        If StaLst.Count > 0 Then                                                            'Need to Make Some Sections
                            ' Stations are ascending so sections are built in station order.
                            ' Because used points are consumed, a point near two stations goes to
                            ' the lower one.
                            StaLst.Sort()                                                                   'In Order
                            ' The app name is registered here, before any section is appended.
                            SupExtDatabase.RegAppAdd(SupExtDatabase.ActDbs, "DSMW_SECSRC")                  'Create APP ID
                            Dim NewEnts As New List(Of ObjectId)                                            'All New Polylines
                            SupExtEditor.ProgressInit(SupExtEditor.ActEdt, "Building: ", StaLst.Count)      'Init Prgoress Bar
                            Dim PlyCrv As Curve = Alignments.GetPolyLine(AliInf.HorOid)                     'Cure to PntAtDist
                            For Each SecSta As Double In StaLst                                             'Loop thru Stations
                                ' Station is turned into distance along the curve. With BegSta
                                ' 1000, station 1012.34 gives 12.34.
                                Dim SecDst As Double = SecSta - AliInf.BegSta                               'Curve Distance
                                Dim BasPnt As Point3d = SupExtCurve.PointAtDist(PlyCrv, SecDst)             'Point on Curve
                                Dim BasApp As Point3d                                                       'Approaching Point
                                ' A point 0.1 back along the curve gives the reference direction.
                                ' At distance 0 there is nothing behind, so a point 0.1 ahead is
                                ' taken and a point 0.2 behind the start is projected away from
                                ' it. BasApp then always lies behind BasPnt.
                                If SecDst = 0 Then                                                          'At Start, Use Next Point
                                    BasApp = SupExtCurve.PointAtDist(PlyCrv, SecDst + 0.1)                  'Use Next Point
                                    BasApp = SupExtMath.PntPolar(BasPnt, SupExtMath.Azimuth(BasApp, BasPnt), 0.2)   'Polar Station Ahead
                                Else
                                    BasApp = SupExtCurve.PointAtDist(PlyCrv, SecDst - 0.1)                  'Use Point Back in Curve
                                End If
                                Dim CrsAzi As Double = SupExtMath.Azimuth(BasPnt, BasApp)                   'Cross Section Azimuth
                                Dim BstCol As New SortedDictionary(Of Double, Point3d)                      'Sorted Collection
                                Dim OldPts As New List(Of SurveyPoint)                                      'Use All Points
                                For Each SvyPnt As SurveyPoint In SvyPts                                    'Loop thru Survey Points
                                    Dim SvyLoc As Point3d = SvyPnt.Location                                     'Get Location
                                    ' The angle is measured from the backward reference direction.
                                    ' About 90 degrees is treated as left and about 270 as right,
                                    ' each within the deflect tolerance.
                                    Dim AngCrs As Double = SupExtMath.Angle3P(BasPnt, BasApp, SvyLoc, True)     'Find the Angle
                                    Dim SvyDst As Double = SupExtMath.Distance(BasPnt, SvyLoc)                  'Distance from Point
                                    ' Only the first point in list order that is closer than the
                                    ' centre tolerance takes key 0. Later ones are neither used
                                    ' nor removed.
                                    If SvyDst < GenStrings.ToDouble(CenTol.Text) Then                           'Center Line Point Use
                                        If Not BstCol.ContainsKey(0) Then                                       'Use Closest To Center Line
                                            BstCol.Add(0, SvyLoc)                                               'Add to List
                                            OldPts.Add(SvyPnt)                                                  'Remove Pnt as Used
                                        End If
                                    Else
                                        If GenDouble.FuzzEqual(AngCrs, 90, GenStrings.ToDouble(DefTol.Text)) Then   'At 90 Deg
                                            If SvyDst <= GenStrings.ToDouble(MaxLft.Text) Then                          'Within Left Tolerance
                                                ' Left points get negative keys and right points
                                                ' positive keys. The sorted dictionary therefore
                                                ' orders the line from far left through the centre
                                                ' to far right. A later point at exactly the same
                                                ' distance on one side replaces the earlier one.
                                                BstCol(-SvyDst) = SvyLoc                                                'Add to List
                                                OldPts.Add(SvyPnt)                                                      'Remove Used Point
                                            End If
                                        ElseIf GenDouble.FuzzEqual(AngCrs, 270, GenStrings.ToDouble(DefTol.Text)) Then  'At 270 Deg
                                            If SvyDst <= GenStrings.ToDouble(MaxRgt.Text) Then                          'Within Right Tolerance
                                                BstCol(+SvyDst) = SvyLoc                                                'Add to List
                                                OldPts.Add(SvyPnt)                                                      'Remove Used Point
                                            End If
                                        End If
                                    End If
                                Next
                                ' Used points are removed after the loop, since removing them
                                ' inside the For Each over SvyPts would throw. Removed points
                                ' cannot join later sections.
                                For Each OldPnt As SurveyPoint In OldPts                                    'Loop to Remove All Points
                                    SvyPts.Remove(OldPnt)                                                   'Remove Old Point
                                Next
                                ' At least two points are needed for a line. A station with only a
                                ' centre point makes no section.
                                If BstCol.Count > 1 Then                                                    'Build Section
                                    Dim LinPnt As New List(Of Point3d)                                      'All Points
                                    Dim MinOff As Double = Double.MaxValue, MaxSecOff As Double = Double.MinValue  'Min and Max Offsets
                                    For Each LinPntPrs As KeyValuePair(Of Double, Point3d) In BstCol        'Loop thru Line Work
                                        MinOff = Math.Min(MinOff, LinPntPrs.Key)                            'min Offset
                                        MaxSecOff = Math.Max(MaxSecOff, LinPntPrs.Key)                      'Max Offset
                                        LinPnt.Add(LinPntPrs.Value)                                         'Add in Order
                                    Next
                                    If LinPnt.Count > 1 Then                                                'Have Line Work
                                        Dim SecOln As New Polyline3d(Poly3dType.SimplePoly, _
                                                                     SupExtPntCollection.ToCollection(LinPnt), _
                                                                     False)
                                        SecOln.SetDatabaseDefaults()                                                                    'Database Setters
                                        SecOln.LayerId = SupExtDatabase.LayerAdd(SupExtDatabase.ActDbs, DrwLay.Text, -1)                'Section Lines Layer
                                        ' Colour 256 is ByLayer.
                                        SecOln.ColorIndex = 256                                                                         'ByLayer Color
                                        Dim SecInf As New ComSections.SectionInfo With {.AliOid = AliInf.HorOid, .SerNam = SerNam.Text} 'Set Section Info
                                        ComSections.SetSectionInfo(SecOln, SecInf)                                                      'Store Information
                                        BtrMdl.AppendEntity(SecOln)                                                                     'Make Entity
                                        ActTrn.AddNewlyCreatedDBObject(SecOln, True)                                                    'Add to Collection
                                    End If
                                End If
                                ' The progress bar is bumped for every station, even when no
                                ' section was built, so it ends at the count it was started with.
                                SupExtEditor.ProgressBump(SupExtEditor.ActEdt)                                                          'Bump Progress Bar
                            Next
                            SupExtEditor.ProgressStop(SupExtEditor.ActEdt)                                                          'Cleanup Progress Bar
                        End If
                        ' The temporary group is deleted only if its name is in the list.
                        If GrpLst.Items.Contains("TempPointGroup") Then Points.GroupDelete("TempPointGroup")    'Cleanup Temporary Group
                        ' Erasing old sections and adding new ones share this one transaction, so
                        ' they are committed together or not at all.
                        ActTrn.Commit()                                                                         'Commit Changes
                    End If
                End Using
                Me.Close()
            Else
                MsgBox("No Survey Points Found", MsgBoxStyle.Exclamation, Me.Text)
            End If
        Else
            MsgBox("Series Name is Blank", MsgBoxStyle.Exclamation, Me.Text)
        End If
    End Sub

    Private Sub AliLst_SelectedIndexChanged(sender As Object, e As EventArgs) Handles AliLst.SelectedIndexChanged
        ' A new alignment selection overwrites any typed series name. For example, "Main" gives
        ' "Main-Sections". Setting the list text from code raises this too.
        SerNam.Text = AliLst.Text & "-Sections"                                                                         'Default Series Name
    End Sub

    Private Sub AliPik_Click(sender As Object, e As EventArgs) Handles AliPik.Click
        Dim PmtEntOpt As New PromptEntityOptions(vbLf & "DS> Select Alignment: ")                                       'Entity Options
        PmtEntOpt.SetRejectMessage(vbLf & "DS> Selection Error !")                                                      'Reject Message
        Dim PmtEntRes As PromptEntityResult = SupExtEditor.ActEdt.GetEntity(PmtEntOpt)                                  'Get Entity
        If PmtEntRes.Status = PromptStatus.OK Then                                                                      'Selection OK
            Dim AliOid As ObjectId = PmtEntRes.ObjectId                                                                 'Alignment Oid
            Using ActTrn As Transaction = SupExtDatabase.ActDbs.TransactionManager.StartTransaction                     'Start Transaction
                ' This fills AliInf for the echo only. Accept reads the alignment again from the
                ' list text.
                AliInf = Alignments.GetInfo(AliOid)
                If AliInf.HorOid.IsValid Then
                    AliLst.Text = AliInf.AliNam
                    SupExtEditor.EchoString(SupExtEditor.ActEdt, "DS> Alignment: " & AliInf.AliNam & " (" & _
                                          AliInf.BegSta.ToString("0.00") & " > " & AliInf.EndSta.ToString("0.00") & ")", True)
                End If
            End Using
        End If
    End Sub

    Private Sub Cancel_Click(sender As Object, e As EventArgs) Handles Cancel.Click
        Me.Close()
    End Sub

    Private Sub GrpLst_SelectedIndexChanged(sender As Object, e As EventArgs) Handles GrpLst.SelectedIndexChanged
        Using ActTrn As Transaction = SupExtDatabase.ActDbs.TransactionManager.StartTransaction  'Start Transaction
            ' The survey list is replaced on every group change. Accept consumes it as sections
            ' are built.
            SvyPts = Points.GetGroup(GrpLst.Text)
            ActTrn.Commit()                                                                     'All Done
        End Using
    End Sub

    Private Sub GrpTmp_Click(sender As Object, e As EventArgs) Handles GrpTmp.Click
        ' The form is hidden so the user can pick points in the drawing, and shown again
        ' afterwards.
        SupExtEditor.FormHide(SupExtEditor.ActEdt, Me, False)                                   'Hide Form
        Using ActTrn As Transaction = SupExtDatabase.ActDbs.TransactionManager.StartTransaction 'Start Transaction
            If Points.GroupMakeTemp() Then                                                      'Temp Group Made
                GenForms.CheckAdd(GrpLst, "TempPointGroup")
                ' Setting the text selects the item and raises SelectedIndexChanged, which loads
                ' the group's points; when it is already selected, the handler is called here.
                If GrpLst.Text = "TempPointGroup" Then GrpLst_SelectedIndexChanged(Nothing, Nothing) Else GrpLst.Text = "TempPointGroup"
            End If
            ActTrn.Commit()                                                                     'Commit Changes
        End Using
        SupExtEditor.FormShow(SupExtEditor.ActEdt, Me, False)                                   'Redraw
    End Sub

    Private Sub MainForm_FormClosing(sender As Object, e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' Values are saved as raw text with no validation. They are parsed only when Accept runs.
        GenRegistry.RegPutValue("MapWorks", ObjKey, "DrwLay", DrwLay.Text)                  'Save Layer Name
        GenRegistry.RegPutValue("MapWorks", ObjKey, "CenTol", CenTol.Text)                  'Save Center Line Tolerance
        GenRegistry.RegPutValue("MapWorks", ObjKey, "DefTol", DefTol.Text)                  'Save Deflect Tolerance
        GenRegistry.RegPutValue("MapWorks", ObjKey, "MaxLft", MaxLft.Text)                  'Save Maximum Left Tolerance
        GenRegistry.RegPutValue("MapWorks", ObjKey, "MaxRgt", MaxRgt.Text)                  'Save Maximum Right Tolerance
        GenRegistry.RegPutValue("MapWorks", ObjKey, "DelOld", DelOld.Checked)               'Delete Old Sections
    End Sub

    Private Sub MainForm_Load(sender As Object, e As EventArgs) Handles Me.Load
        If SupExtEditor.DarkTheme(SupExtEditor.ActEdt) Then                                     'Dark Theme
            GenForms.SetDark(Me, AppSupport.AppUseBlu)                                          'Themes
        End If
        ' The product prefix is added to the title only when no debugger is attached.
        If Not System.Diagnostics.Debugger.IsAttached Then Me.Text = "MapWorks " & Me.Text      'Add Branding
        ' The defaults apply only when no value has been stored under ObjKey yet.
        DrwLay.Text = CStr(GenRegistry.RegGetValue("MapWorks", ObjKey, "DrwLay", "Sections"))   'Section Layer
        CenTol.Text = CStr(GenRegistry.RegGetValue("MapWorks", ObjKey, "CenTol", "0.5"))        'Center Line Tolerance
        DefTol.Text = CStr(GenRegistry.RegGetValue("MapWorks", ObjKey, "DefTol", "1.0"))        'Deflect Tolerance
        MaxLft.Text = CStr(GenRegistry.RegGetValue("MapWorks", ObjKey, "MaxLft", "50.0"))       'Maximum Left Tolerance
        MaxRgt.Text = CStr(GenRegistry.RegGetValue("MapWorks", ObjKey, "MaxRgt", "50.0"))       'Maximum Right Tolerance
        DelOld.Checked = CBool(GenRegistry.RegGetValue("MapWorks", ObjKey, "DelOld", True))     'Delete Prvious Sections
        Using ActTrn As Transaction = SupExtDatabase.ActDbs.TransactionManager.StartTransaction 'Start Transaction
            DrwLay.Items.AddRange(SupExtDatabase.LayerList(SupExtDatabase.ActDbs, False).ToArray)   'Layer List
            Dim PntGrp As List(Of String) = Points.GroupNames                                       'Point Groups in Drawing
            GrpLst.Items.AddRange(PntGrp.ToArray)                                                   'Add to the List
            GrpLst.SelectedIndex = 0                                                                'Use First Group
            ' This local list shadows the AliLst control, so the control has to be reached through
            ' Me.
            Dim AliLst As List(Of String) = Alignments.GetList                                      'List of Alignments
            If AliLst.Count > 0 Then                                                                'Alignments Present
                Me.AliLst.Items.AddRange(AliLst.ToArray)                                            'Add Alignments to List
                ' Selecting the first alignment also sets the default series name through
                ' SelectedIndexChanged.
                Me.AliLst.SelectedIndex = 0                                                         'First Alignment is Used
            Else
                ' With no alignments there is nothing to project onto, so OK is disabled.
                Accept.Enabled = False
            End If
        End Using
    End Sub

    Private Sub MaxLfp_Click(sender As Object, e As EventArgs) Handles MaxLfp.Click
        Dim PmtDstOpt As New PromptDistanceOptions(vbCrLf & "Maximum Left:")                            'Distance Option
        ' Zero and negative distances are refused at the prompt. The value is written back with 2
        ' decimals.
        PmtDstOpt.AllowZero = False                                                                     'No Zero
        PmtDstOpt.AllowNegative = False                                                                 'No Negative
        Dim PmtDblRes As PromptDoubleResult = SupExtEditor.ActEdt.GetDistance(PmtDstOpt)                'Get Result
        If PmtDblRes.Status = PromptStatus.OK Then                                                      'OK Status
            MaxLft.Text = PmtDblRes.Value.ToString("0.00")                                              'Use Value
        End If
    End Sub

    Private Sub MaxRgp_Click(sender As Object, e As EventArgs) Handles MaxRgp.Click
        Dim PmtDstOpt As New PromptDistanceOptions(vbCrLf & "Maximum Right:")                           'Distance Option
        PmtDstOpt.AllowZero = False                                                                     'No Zero
        PmtDstOpt.AllowNegative = False                                                                 'No Negative
        Dim PmtDblRes As PromptDoubleResult = SupExtEditor.ActEdt.GetDistance(PmtDstOpt)                'Get Result
        If PmtDblRes.Status = PromptStatus.OK Then                                                      'OK Status
            MaxRgt.Text = PmtDblRes.Value.ToString("0.00")                                              'Use Value
        End If
    End Sub

    Private Sub SerPik_Click(sender As Object, e As EventArgs) Handles SerPik.Click
        Dim PmtEntOpt As New PromptEntityOptions(vbLf & "DS> Select Alignment: ")                           'Entity Options
        PmtEntOpt.SetRejectMessage(vbLf & "DS> Selection Error !")                                          'Reject Message
        Dim PmtEntRes As PromptEntityResult = SupExtEditor.ActEdt.GetEntity(PmtEntOpt)                      'Get Entity
        If PmtEntRes.Status = PromptStatus.OK Then                                                          'Selection OK
            Dim SecOid As ObjectId = PmtEntRes.ObjectId                                                     'Section Oid
            Using ActTrn As Transaction = SupExtDatabase.ActDbs.TransactionManager.StartTransaction         'Start Transaction
                Dim SecEnt As Entity = SecOid.GetObject(OpenMode.ForRead)                                   'Section Entity Object
                ' Only entities carrying DSMW_SECSRC xdata supply a series name.
                If SupExtEntity.XdataNames(SecEnt).Contains("DSMW_SECSRC") Then                             'Sections Handled Here
                    Dim XdtArr As Array = SecEnt.GetXDataForApplication("DSMW_SECSRC").AsArray              'Xdata Array
                    ' The fourth typed value is read as the series name. That position has to
                    ' match the layout the section xdata is written with.
                    Dim XdtTyp As TypedValue = XdtArr(3)                                                    'Series Name
                    SerNam.Text = XdtTyp.Value.ToString                                                     'Series Name from Drawing
                End If
            End Using
        End If
    End Sub

    Private Sub ShoHlp_Click(sender As Object, e As EventArgs) Handles ShoHlp.Click
        ' ObjKey doubles as the help section key and the registry subkey.
        SupExtEditor.ShowHelp(SupExtEditor.ActEdt, ObjKey)              'Show Help Document Section
    End Sub
End Class
