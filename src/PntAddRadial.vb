Imports DotNetSupp

Public Class PntAddRadial

    ''' <summary>
    ''' ValPik gates every use of the hub location.
    ''' </summary>
    Private HubPnt As Points.PickPoint = Nothing   'Hub Point Picked Structure
    ''' <summary>
    ''' Names both the stored settings and the help topic.
    ''' </summary>
    Private ObjKey As String = "PntAddRad"

    Private Sub Accept_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Accept.Click

        Dim RadDis, BegAng, EndAng, AngInc As Double        'Hub Radial Start/End/Increment Angles
        Dim TrnInc, BegElv, CurElv As Double

        If Not HubPnt.ValPik Then GoTo NotPicked
        ' Only the radius and a non-zero increment are checked here; the angles and transition values
        ' are parsed as typed.
        If Not GenStrings.IsValid(HorDis.Text) Then GoTo NoHorDis
        If GenStrings.ToDouble(IncAng.Text) = 0 Then GoTo NoIncAng

        ' Surface lookups and point posting share this transaction, which is committed only on the
        ' normal path.
        Using TR As Teigha.DatabaseServices.Transaction = SupExtDatabase.ActDbs.TransactionManager.StartTransaction

            RadDis = GenStrings.ToDouble(HorDis.Text)

            BegAng = GenStrings.ToDouble(BegAzi.Text)               'Get Begin Azimuth
            EndAng = GenStrings.ToDouble(EndAzi.Text)               'Get End Azimuth
            ' A begin of 350 and an end of 10 becomes 350 to 370, so the fan sweeps clockwise
            ' through north instead of running backwards; equal angles give a single point.
            If EndAng < BegAng Then EndAng += 360                   'Correct for AZ0 Passage
            AngInc = GenStrings.ToDouble(IncAng.Text)               'Get Increment Angle

            If OptTrn.Checked Then                                  'Is Transitioning Selected?
                BegElv = GenStrings.ToDouble(TrnBeg.Text)           'Get Transition Begin Elv
                ' Rise per point is the elevation change over the number of angle steps, e.g. 0 to
                ' 90 by 2 is 45 steps, so 100 to 109 gives 0.2 per point; the last point reaches
                ' the end value only when the span is a whole number of steps.
                TrnInc = (GenStrings.ToDouble(TrnEnd.Text) - BegElv) / ((EndAng - BegAng) / AngInc)
                CurElv = BegElv                                     'Set First Transition Elevation
            End If

            Dim NewPnt As SurveyPoint                               'General Use Survey Points
            Dim NewPts As List(Of SurveyPoint)

            NewPts = New List(Of SurveyPoint)
            ' Points fall at BegAng, BegAng+AngInc and so on; EndAng itself gets a point only if
            ' it lies on a step, e.g. 0 to 10 by 3 gives 0, 3, 6, 9.
            For CurAzi As Double = BegAng To EndAng Step AngInc                     'Loop through all Specified Angles
                NewPnt = New SurveyPoint
                NewPnt.Location = SupExtMath.PntPolar(HubPnt.PntLoc, CurAzi, RadDis, Double.MinValue)    'Set Location at Influence Angle
                NewPnt.Point = "<Auto>"
                If OptTrn.Checked Then                                              'Set Elevation
                    NewPnt.Elevation = CurElv                                       '(Optional based on Optional Checked)
                    CurElv += TrnInc                                                'Transition Point Elevation Increment 
                Else                                                                ' OR Found Point Elevation ...
                    ' An empty elevation box leaves the point's elevation unset; numeric text is a
                    ' fixed elevation, and any other text is taken as a surface name, so a surface
                    ' named like a number is read as an elevation.
                    If PntElv.Text.Length > 0 Then
                        If IsNumeric(PntElv.Text) Then
                            NewPnt.Elevation = CDbl(PntElv.Text)            ' If a Numeric Value is Specified
                        Else
                            NewPnt.Elevation = Surfaces.ElevAtPoint(NewPnt.Location, PntElv.Text)
                        End If
                    End If
                End If
                NewPnt.RawDescription = PntDes.Text                                     'Set Point Description
                NewPts.Add(NewPnt)                                                      'Add to Collection
            Next

            If NewPts.Count > 0 Then                                                'Add the Points ?
                SupExtEditor.EchoString(SupExtEditor.ActEdt, "DS> Posting Points to Drawing ... ", False)
                ' Lets the echo line show before the possibly long posting step.
                DotNetSupp.GenSystem.DoEvents()
                Points.Add(NewPts, False, PntGrp.Text)
                SupExtEditor.EchoString(SupExtEditor.ActEdt, "DS> Posting Points to Drawing ... Done.", True)
                DotNetSupp.GenSystem.DoEvents()
            Else
                SupExtEditor.EchoString(SupExtEditor.ActEdt, "DS> No Qualifying Points Found !!!", True)
                DotNetSupp.GenSystem.DoEvents()
            End If

            TR.Commit()                                 'Normal Completion
        End Using

        Close()                                         'Terminate
        Exit Sub

NoIncAng:
        MsgBox("No Increment Angle Specified", MsgBoxStyle.Exclamation, Text)
        Exit Sub
NoHorDis:
        MsgBox("No Horizontal Distance Specified", MsgBoxStyle.Exclamation, Text)
        Exit Sub
NotPicked:
        MsgBox("Hub Point Not Defined", MsgBoxStyle.Exclamation, Text)
        Exit Sub

    End Sub

    Private Sub BegPik_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles BegPik.Click

        ' The angle prompt is based on the hub location, so a hub must be picked first.
        If Not HubPnt.ValPik Then GoTo NotPicked                'Make sure there IS a Hub Point
        SupExtEditor.FormHide(SupExtEditor.ActEdt, Me, False)   'Hide THIS Form
        Dim ANG_OPT As IntelliCAD.EditorInput.PromptAngleOptions = _
                New IntelliCAD.EditorInput.PromptAngleOptions(vbCrLf & "DS> Begin Azimuth:")
        ANG_OPT.BasePoint = HubPnt.PntLoc
        ANG_OPT.UseBasePoint = True
        ' The picked angle is measured from the hub and converted to an azimuth below.
        ANG_OPT.UseAngleBase = False
        '                                                       'Get the Angle to the Hub Point
        Dim ANG_PR As IntelliCAD.EditorInput.PromptDoubleResult = _
                SupExtEditor.ActEdt.GetAngle(ANG_OPT)
        If ANG_PR.Status = IntelliCAD.EditorInput.PromptStatus.OK Then
            '                                                       'Get the User Specified Azimuth
            Dim Ang As Double = GenMath.Math2Azimuth(ANG_PR.Value)
            ' Stored to four decimals; Accept reads this text back, so that is the precision used.
            BegAzi.Text = Format(Ang, "0.0000")
        End If
        SupExtEditor.FormShow(SupExtEditor.ActEdt, Me, False)   'Show THIS Form
        Exit Sub

NotPicked:
        MsgBox("Hub Point Not Defined", MsgBoxStyle.Exclamation, Text)

    End Sub

    Private Sub Cancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Cancel.Click
        Close()                                         'Terminate
    End Sub

    Private Sub EndPik_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles EndPik.Click

        If Not HubPnt.ValPik Then GoTo NotPicked                'Make sure there IS a Hub Point
        SupExtEditor.FormHide(SupExtEditor.ActEdt, Me, False)   'Hide THIS Form
        Dim ANG_OPT As IntelliCAD.EditorInput.PromptAngleOptions = _
                New IntelliCAD.EditorInput.PromptAngleOptions(vbCrLf & "DS> Ending Azimuth:")
        ANG_OPT.BasePoint = HubPnt.PntLoc
        ANG_OPT.UseBasePoint = True
        ANG_OPT.UseAngleBase = False
        '                                                       'Get the Angle to the Hub Point
        Dim ANG_PR As IntelliCAD.EditorInput.PromptDoubleResult = _
                SupExtEditor.ActEdt.GetAngle(ANG_OPT)
        If ANG_PR.Status = IntelliCAD.EditorInput.PromptStatus.OK Then
            '                                                       'Get the User Specified Azimuth
            Dim Ang As Double = GenMath.Math2Azimuth(ANG_PR.Value)
            EndAzi.Text = Format(Ang, "0.0000")
        End If
        SupExtEditor.FormShow(SupExtEditor.ActEdt, Me, False)   'Show THIS Form
        Exit Sub

NotPicked:
        MsgBox("Hub Point Not Defined", MsgBoxStyle.Exclamation, Text)

    End Sub

    Private Sub HorPik_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles HorPik.Click

        If Not HubPnt.ValPik Then GoTo NotPicked                'Make sure there IS a Hub Point
        SupExtEditor.FormHide(SupExtEditor.ActEdt, Me, False)   'Hide THIS Form
        Dim DBL_OPT As IntelliCAD.EditorInput.PromptDistanceOptions = _
                    New IntelliCAD.EditorInput.PromptDistanceOptions(vbCrLf & "DS> Horizontal Distance:")
        DBL_OPT.UseBasePoint = True
        DBL_OPT.BasePoint = HubPnt.PntLoc
        '                                                       'Get the Distance Between Points
        Dim DBL_PR As IntelliCAD.EditorInput.PromptDoubleResult = _
            SupExtEditor.ActEdt.GetDistance(DBL_OPT)
        If DBL_PR.Status = IntelliCAD.EditorInput.PromptStatus.OK Then
            HorDis.Text = Format(DBL_PR.Value, "0.0000")
        End If
        SupExtEditor.FormShow(SupExtEditor.ActEdt, Me, False)   'Show THIS Form
        Exit Sub

NotPicked:
        MsgBox("Hub Point Not Defined", MsgBoxStyle.Exclamation, Text)

    End Sub

    Private Sub HubPik_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles HubPik.Click
        '
        'Picks a Point to use as HUB
        '
        SupExtEditor.FormHide(SupExtEditor.ActEdt, Me, False)               'Hide THIS Form
        '                                                                   'Start New Transaction
        Using TR As Teigha.DatabaseServices.Transaction = SupExtDatabase.ActDbs.TransactionManager.StartTransaction
            HubPnt = Points.SelectPoint("DS> Hub Point:", Nothing)
            If HubPnt.ValPik Then
                HubTxt.Text = HubPnt.PntNam                                 'Display the Name
                ' Both transition values start at the hub elevation, so a transition left
                ' untouched stays level.
                TrnBeg.Text = Format(HubPnt.PntLoc.Z, "0.0000")             'Set Transition Begin to Point Elevation
                TrnEnd.Text = Format(HubPnt.PntLoc.Z, "0.0000")             'Set Transition End to Point Elevation
            End If
            TR.Commit()                                                     'Normal Completion
        End Using
        SupExtEditor.FormShow(SupExtEditor.ActEdt, Me, False)               'Show THIS Form
        Exit Sub

    End Sub

    Private Sub HubTxt_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles HubTxt.Leave

    End Sub

    Private Sub MainForm_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing

        ' Saved on every close, Cancel included, under the same keys read at load.
        GenRegistry.RegPutValue("MapWorks", ObjKey, "IncAng", IncAng.Text)
        GenRegistry.RegPutValue("MapWorks", ObjKey, "HorDis", HorDis.Text)

    End Sub

    Private Sub MainForm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        If SupExtEditor.DarkTheme(SupExtEditor.ActEdt) = True Then GenForms.SetDark(Me, AppSupport.AppUseBlu)
        ' The product prefix is added only when no debugger is attached.
        If System.Diagnostics.Debugger.IsAttached = False Then Text = "MapWorks " & Text

        ' Fall back to a 2 degree step and a 10 unit radius when nothing is stored.
        IncAng.Text = CStr(GenRegistry.RegGetValue("MapWorks", ObjKey, "IncAng", "2.0"))
        HorDis.Text = CStr(GenRegistry.RegGetValue("MapWorks", ObjKey, "HorDis", "10.0"))

        Using TR As Teigha.DatabaseServices.Transaction = SupExtDatabase.ActDbs.TransactionManager.StartTransaction
            PntElv.Items.AddRange(SupExtDictionary.KeyArray(Surfaces.GetNameDict))   'Add Available Surfaces
            Dim GrpLst As List(Of String) = Points.GroupNames                       'Get Drawing Point Groups
            If GrpLst.Count > 0 Then                                                'Drawing Groups Found
                PntGrp.Items.AddRange(GrpLst.ToArray)                               '                     Offer Up
                ' The first drawing group is the default; with no groups the box stays blank.
                PntGrp.Text = PntGrp.Items.Item(0)                                  '            Default 1st
            End If
            TR.Commit()
        End Using
        ' Sets the enabled state to match the initially checked fixed-elevation option.
        DoGray()

    End Sub

    Private Sub OptFix_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles OptFix.CheckedChanged
        '
        ' Set the Form of the Screen
        '
        DoGray()

    End Sub

    Private Sub OptTrn_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles OptTrn.CheckedChanged
        '
        ' Set the Form of the Screen
        '
        DoGray()

    End Sub

    Private Sub ShoHlp_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ShoHlp.Click

        SupExtEditor.ShowHelp(SupExtEditor.ActEdt, ObjKey)

    End Sub

#Region " Local Functions "

    ''' <summary>
    ''' Enables the inputs of exactly one elevation mode and disables the other, greying the back
    ''' colour to match.
    ''' </summary>
    Private Sub DoGray()
        '
        ' Set Colors and Activities
        '
        If OptFix.Checked Then
            LabElv.Enabled = True                                   'Elevation is ENABLED
            PntElv.Enabled = True
            PntElv.BackColor = SystemColors.Window
            LabBeg.Enabled = False                                  'Transition IS DISABLED
            TrnBeg.Enabled = False                                  '(note the opposite below)
            TrnBeg.BackColor = Me.BackColor
            LabEnd.Enabled = False
            TrnEnd.Enabled = False
            TrnEnd.BackColor = Me.BackColor
        Else
            LabElv.Enabled = False                                  'Elevation is DISABLED
            PntElv.Enabled = False                                  '(note the opposite above)
            PntElv.BackColor = Me.BackColor
            LabBeg.Enabled = True                                   'Transition IS ENABLED
            TrnBeg.Enabled = True
            TrnBeg.BackColor = SystemColors.Window
            LabEnd.Enabled = True
            TrnEnd.Enabled = True
            TrnEnd.BackColor = SystemColors.Window
        End If

    End Sub

#End Region

End Class
