Imports DotNetSupp
Imports Teigha.Geometry
Imports Teigha.DatabaseServices
Imports IntelliCAD.EditorInput

''' <summary>
''' Draws slope lines (embankment ticks) between a top of slope and a toe of slope: a line at each
''' interval along the top, running to the nearest point of the toe in plan, every second one cut
''' to the short-line percentage when alternating.
''' </summary>
Public Class DrwSlopeLines

    ''' <summary>
    ''' Both picked ids stay Null until a pick succeeds, and Accept refuses to draw while either one
    ''' is still invalid.
    ''' </summary>
    Private TopOid As ObjectId = ObjectId.Null
    Private BotOid As ObjectId = ObjectId.Null
    ''' <summary>
    ''' One key serves both the saved settings under "MapWorks" and the help topic.
    ''' </summary>
    Private ObjKey As String = "DrwSlpLin"

    Private Sub Accept_Click(sender As Object, e As EventArgs) Handles Accept.Click
        Dim IntVal As Double = GenStrings.ToDouble(SlpInt.Text)
        Dim RatVal As Double = GenStrings.ToDouble(ShtRat.Text)
        ' The checks run in order and only the first failure is shown. The dialog stays open so
        ' the input can be corrected.
        If Not TopOid.IsValid OrElse Not BotOid.IsValid Then
            MsgBox("Select the Top and Toe of Slope", MsgBoxStyle.Exclamation, Text)
        ElseIf TopOid.Equals(BotOid) Then
            MsgBox("Top and Toe of Slope Must Differ", MsgBoxStyle.Exclamation, Text)
        ElseIf IntVal <= 0 Then
            MsgBox("Interval Must Be Positive", MsgBoxStyle.Exclamation, Text)
        ElseIf AltTog.Checked AndAlso (RatVal <= 0 OrElse RatVal > 100) Then
            MsgBox("Short Line % Must Be Above 0 and Not Over 100", MsgBoxStyle.Exclamation, Text)
        Else
            Dim LinCnt As Integer = 0
            Using Trans As Transaction = ActDbs.TransactionManager.StartTransaction
                Dim BlkRec As BlockTableRecord = ModelSpace(ActDbs, OpenMode.ForWrite)
                Dim LayOid As ObjectId = ObjectId.Null
                ' A blank layer name leaves LayOid Null, and the lines keep whatever layer AddLine
                ' gives them.
                If GenStrings.IsValid(LayLst.Text) Then LayOid = LayerAdd(ActDbs, LayLst.Text, -1)
                ' Both edges are worked in plan, so the lines lie at elevation 0.
                Using TopCrv As Curve = SupExtCurve.Flattened(TopOid.GetObject(OpenMode.ForRead))
                    Using BotCrv As Curve = SupExtCurve.Flattened(BotOid.GetObject(OpenMode.ForRead))
                        Dim TopLen As Double = TopCrv.GetDistanceAtParameter(TopCrv.EndParam)
                        ' Lines run at 0, 1, 2 ... intervals, plus one at the end of the top when
                        ' the length is not a whole number of intervals.
                        Dim DisLst As New List(Of Double)
                        Dim CurDis As Double = 0.0
                        ' The small tolerance stops a station that lands on the end from being
                        ' added twice. A length of 10 with interval 5 gives 0, 5 and then the end
                        ' at 10. A length of 12 gives 0, 5, 10 and 12.
                        While CurDis < TopLen - 0.000001
                            DisLst.Add(CurDis)
                            CurDis += IntVal
                        End While
                        ' The end is always added, so a top of zero length still yields one
                        ' station at 0.
                        DisLst.Add(TopLen)
                        For DisIdx As Integer = 0 To DisLst.Count - 1
                            Dim BegPnt As Point3d = SupExtCurve.PointAtDist(TopCrv, DisLst(DisIdx))
                            ' Passing False finds the nearest point on the toe itself, not on its
                            ' extension.
                            Dim EndPnt As Point3d = BotCrv.GetClosestPointTo(BegPnt, False)
                            ' Odd lines are short: 50% stops halfway to the toe.
                            If AltTog.Checked AndAlso DisIdx Mod 2 = 1 Then
                                ' At 50%, a line from (0,0) towards a toe point at (10,0) ends at
                                ' (5,0).
                                EndPnt = BegPnt + (EndPnt - BegPnt).MultiplyBy(RatVal / 100.0)
                            End If
                            ' Where the top and toe touch, the line would have no length, so it is
                            ' skipped and not counted.
                            If BegPnt.DistanceTo(EndPnt) > 0.000001 Then
                                Dim LinOid As ObjectId = SupExtBlockRec.AddLine(BlkRec, BegPnt, EndPnt)
                                If LayOid.IsValid Then CType(LinOid.GetObject(OpenMode.ForWrite), Entity).LayerId = LayOid
                                LinCnt += 1
                            End If
                        Next
                    End Using
                End Using
                ' Without the commit, the added lines are discarded when the transaction ends.
                Trans.Commit()
            End Using
            EchoString(ActEdt, "DS> Slope Lines Drawn: " & LinCnt.ToString, True)
            ' Closing raises FormClosing, which stores the inputs for the next run.
            Close()
        End If
    End Sub

    Private Sub BotSel_Click(sender As Object, e As EventArgs) Handles BotSel.Click
        ' A cancelled or rejected pick keeps the earlier selection and its text.
        Dim PikOid As ObjectId = PickCurve("DS> Select Toe of Slope: ")
        If PikOid.IsValid Then
            BotOid = PikOid
            BotTxt.Text = CurveText(PikOid)
        End If
    End Sub

    Private Sub Cancel_Click(sender As Object, e As EventArgs) Handles Cancel.Click
        Close()
    End Sub

    ''' <summary>
    ''' The type and handle of a picked curve, e.g. "Polyline [2A]".
    ''' </summary>
    Private Function CurveText(CrvOid As ObjectId) As String
        Return CrvOid.ObjectClass.Name & " [" & CrvOid.Handle.ToString & "]"
    End Function

    Private Sub MainForm_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        ' Settings are stored whichever way the dialog closes, Cancel included, and Load reads the
        ' same names back.
        GenRegistry.RegPutValue("MapWorks", ObjKey, "SlpInt", SlpInt.Text)
        GenRegistry.RegPutValue("MapWorks", ObjKey, "ShtRat", ShtRat.Text)
        GenRegistry.RegPutValue("MapWorks", ObjKey, "AltTog", AltTog.Checked)
        GenRegistry.RegPutValue("MapWorks", ObjKey, "LayLst", LayLst.Text)
    End Sub

    Private Sub MainForm_Load(sender As Object, e As EventArgs) Handles Me.Load
        If SupExtEditor.DarkTheme(ActEdt) Then GenForms.SetDark(Me, AppUseBlu)
        If Not Debugger.IsAttached Then Text = "MapWorks " & Text
        SlpInt.Text = CStr(GenRegistry.RegGetValue("MapWorks", ObjKey, "SlpInt", "5.00"))
        ShtRat.Text = CStr(GenRegistry.RegGetValue("MapWorks", ObjKey, "ShtRat", "50"))
        AltTog.Checked = CBool(GenRegistry.RegGetValue("MapWorks", ObjKey, "AltTog", True))
        ' The transaction is only read from and ends without a commit.
        Using Trans As Transaction = ActDbs.TransactionManager.StartTransaction
            LayLst.Items.AddRange(LayerList(ActDbs, False).ToArray)
        End Using
        ' The name is set after the list is filled, so a saved or default name that is not among
        ' the layers still shows as typed text.
        LayLst.Text = CStr(GenRegistry.RegGetValue("MapWorks", ObjKey, "LayLst", "SLOPE"))
    End Sub

    ''' <summary>
    ''' Hides the dialog for one pick of a line, arc or polyline; Null when nothing was picked.
    ''' </summary>
    Private Function PickCurve(PmtStr As String) As ObjectId
        Dim RetOid As ObjectId = ObjectId.Null
        ' The dialog is hidden for the pick and shown again whatever the result, since FormShow
        ' runs before the return.
        FormHide(ActEdt, Me, False)
        Dim PikOpt As New PromptEntityOptions(vbLf & PmtStr)
        PikOpt.SetRejectMessage(vbLf & "DS> Selection Error !")
        ' True asks for an exact class match, so only these five types are accepted and classes
        ' derived from them are not.
        PikOpt.AddAllowedClass(GetType(Line), True)
        PikOpt.AddAllowedClass(GetType(Arc), True)
        PikOpt.AddAllowedClass(GetType(Polyline), True)
        PikOpt.AddAllowedClass(GetType(Polyline2d), True)
        PikOpt.AddAllowedClass(GetType(Polyline3d), True)
        Dim PikRes As PromptEntityResult = ActEdt.GetEntity(PikOpt)
        If PikRes.Status = PromptStatus.OK Then RetOid = PikRes.ObjectId
        FormShow(ActEdt, Me, False)
        Return RetOid
    End Function

    Private Sub ShoHlp_Click(sender As Object, e As EventArgs) Handles ShoHlp.Click
        ShowHelp(ActEdt, ObjKey)
    End Sub

    ''' <summary>
    ''' This mirrors BotSel_Click for the top edge, filling TopOid and TopTxt.
    ''' </summary>
    Private Sub TopSel_Click(sender As Object, e As EventArgs) Handles TopSel.Click
        Dim PikOid As ObjectId = PickCurve("DS> Select Top of Slope: ")
        If PikOid.IsValid Then
            TopOid = PikOid
            TopTxt.Text = CurveText(PikOid)
        End If
    End Sub

End Class
