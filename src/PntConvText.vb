' Turns selected drawing text into survey points inside one transaction. It either places a point
' at each text's insertion point, or derives points from nodes, crossings of short lines or the
' centres of small objects and labels each point with the nearest text. GeoSel_Click fills TxtCol
' with the selection; Accept_Click reads it along with the option buttons and builds SurveyPoint
' objects. It posts them through Points.Add, then erases the sources or draws leader lines before
' committing. Every option and field is saved on closing and restored on load under ObjKey.
Imports Teigha.DatabaseServices
Imports Teigha.Geometry
Imports IntelliCAD.EditorInput
Imports DotNetSupp

Public Class PntConvText

#Region "Variables"

    ''' <summary>
    ''' Serves both as the registry subkey for the saved settings and as the help topic passed to
    ''' ShowHelp.
    ''' </summary>
    Private ObjKey As String = "PntCnvTxt"
    ''' <summary>
    ''' Object ids from the last successful selection in GeoSel_Click; Accept_Click reads it, and
    ''' Accept is only enabled once it holds at least one id.
    ''' </summary>
    Private TxtCol As New List(Of ObjectId)

    ''' <summary>
    ''' A two-point segment, used both for a candidate line in the crossing test and for a leader
    ''' from a new point to the text it was labelled from.
    ''' </summary>
    Private Structure CheckVector
        Dim BegPnt As Point3d
        Dim EndPnt As Point3d
    End Structure

    ''' <summary>
    ''' The nearest in-range corner of one text and that text's string, stored per distance when two
    ''' texts are combined.
    ''' </summary>
    Private Structure DoubleData
        Dim FndPnt As Point3d
        Dim FndStr As String
    End Structure

    ''' <summary>
    ''' A text's string with its boundary points, which serve as the targets of the nearest-text
    ''' search.
    ''' </summary>
    Private Structure TextBounds
        Dim TxtStr As String
        Dim BndPts As List(Of Point3d)
    End Structure

#End Region

#Region "Buttons"

    ''' <summary>
    ''' Builds every survey point in one transaction; points, erasures and leader lines only reach
    ''' the drawing if the transaction reaches Commit at the end.
    ''' </summary>
    Private Sub Accept_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Accept.Click

        ' Leader segments gathered while labelling points, and drawn only when TxtBet is checked.
        Dim BetLst As New List(Of CheckVector)
        Dim SrvCol As New List(Of SurveyPoint) : Dim ObjCol As New List(Of ObjectId)
        Using Trans As Transaction = ActDbs.TransactionManager.StartTransaction
            Dim MdlSpc As BlockTableRecord = ModelSpace(ActDbs, OpenMode.ForWrite)

#Region "Process Text to Point"

            ' Text-only mode: each text becomes one point at its own insertion point, with no
            ' distance search.
            If OthNon.Checked = True Then
                For Each IteOid As ObjectId In TxtCol
                    Dim TxtStr As String = "" : Dim CreSrv As New SurveyPoint
                    Dim SelEty As Entity = IteOid.GetObject(OpenMode.ForRead)
                    If TypeOf SelEty Is MText Then
                        Dim ActMtx As MText = CType(SelEty, MText)
                        CreSrv.Location = ActMtx.Location : TxtStr = ActMtx.Text
                    ElseIf TypeOf SelEty Is DBText Then
                        Dim ActDbx As DBText = CType(SelEty, DBText)
                        CreSrv.Location = ActDbx.Position : TxtStr = ActDbx.TextString
                    End If
                    If TxtNum.Checked = True Then
                        CreSrv.Point = TxtStr
                    ElseIf TxtEl1.Checked = True Then
                        ' Non-numeric characters are stripped before conversion, so a label with
                        ' units or a prefix can still yield an elevation.
                        CreSrv.Location.SetElevAbsolute(StripNonNumber(TxtStr, True).ToDouble)
                    ElseIf TxtDes.Checked = True Then
                        CreSrv.RawDescription = TxtStr
                    End If
                    SrvCol.Add(CreSrv) : ObjCol.Add(IteOid)
                Next
            Else
                ' Splits the selection into text (kept with its bounds) and everything else
                ' (GeoCol); ObjCol collects every selected id for later erasure.
                Dim GeoCol As New List(Of ObjectId) : Dim TxtBnd As New List(Of TextBounds)
                For Each IteOid As ObjectId In TxtCol ' Build 1. Text Bounds 2. Text Bound String 3. Geometry and Selection List
                    Dim SelEty As Entity = Trans.GetObject(IteOid, OpenMode.ForRead) : Dim CurBnd As New TextBounds
                    If TypeOf SelEty Is MText Then
                        Dim ActMtx As MText = CType(SelEty, MText)
                        ' MText line breaks become "|" so that a two-line label can later be split
                        ' into point number and elevation.
                        Dim MtxStr As String = ActMtx.Text : MtxStr = MtxStr.Replace(vbNewLine, "|")
                        CurBnd.BndPts = Boundary(ActMtx) : CurBnd.TxtStr = MtxStr : TxtBnd.Add(CurBnd)
                    ElseIf TypeOf SelEty Is DBText Then ' Build 1. Text Bounds and 2. Text String
                        Dim ActDbx As DBText = CType(SelEty, DBText)
                        CurBnd.BndPts = Boundary(ActDbx) : CurBnd.TxtStr = ActDbx.TextString : TxtBnd.Add(CurBnd)
                    Else : GeoCol.Add(IteOid)
                    End If : ObjCol.Add(IteOid)
                Next : Dim PntCol As New List(Of Point3d)

                ' Node mode: one candidate point per circle or ellipse centre, block insertion or
                ' point object.
                If OthNod.Checked = True Then
                    For Each IteOid As ObjectId In GeoCol
                        Dim SelEty As Entity = Trans.GetObject(IteOid, OpenMode.ForRead)
                        If TypeOf SelEty Is Circle Then
                            Dim NodEty As Circle = CType(SelEty, Circle) : PntCol.Add(NodEty.Center)
                        ElseIf TypeOf SelEty Is Ellipse Then
                            Dim NodEty As Ellipse = CType(SelEty, Ellipse) : PntCol.Add(NodEty.Center)
                        ElseIf TypeOf SelEty Is BlockReference Then
                            Dim NodEty As BlockReference = CType(SelEty, BlockReference) : PntCol.Add(NodEty.Position)
                        ElseIf TypeOf SelEty Is DBPoint Then
                            Dim NodEty As DBPoint = CType(SelEty, DBPoint) : PntCol.Add(NodEty.Position)
                        End If : ObjCol.Add(IteOid)
                    Next

                ElseIf OthLin.Checked = True Then
                    ' LinLen must hold a number; lines longer than this in 2D are left out of the
                    ' crossing test.
                    Dim MaxLen As Double : MaxLen = CType(LinLen.Text, Double)
                    Dim ChkVec As New Dictionary(Of ObjectId, CheckVector)
                    For Each IteOid As ObjectId In GeoCol
                        ' Objects that are not lines, e.g. from a selection made under another
                        ' option, take no part in the crossing test.
                        Dim ActLin As Line = TryCast(Trans.GetObject(IteOid, OpenMode.ForRead), Line)
                        If ActLin IsNot Nothing AndAlso SupExtLine.Length2D(ActLin) <= MaxLen Then
                            Dim ChkBet As New CheckVector
                            ChkBet.BegPnt = ActLin.StartPoint : ChkBet.EndPnt = ActLin.EndPoint : ChkVec.Add(IteOid, ChkBet)
                        End If : ObjCol.Add(IteOid)
                    Next
                    ' Every short line is tested against every other, so each pair is visited
                    ' twice; the Contains check keeps the second visit from adding a point that
                    ' compares equal to one already found.
                    For Each OutOid As ObjectId In GeoCol
                        If ChkVec.ContainsKey(OutOid) Then
                            Dim ChkBet1 As CheckVector = ChkVec.Item(OutOid)
                            For Each IteOid As ObjectId In GeoCol
                                If Not OutOid.Equals(IteOid) Then
                                    Dim IntPnt As Point3d : IntPnt = New Point3d
                                    If ChkVec.ContainsKey(IteOid) Then
                                        Dim ChkBet2 As CheckVector = ChkVec.Item(IteOid)
                                        ' A result of 1 from PntIntDirDir is taken as a crossing,
                                        ' with the crossing point written to IntPnt.
                                        If PntIntDirDir(ChkBet1.BegPnt, ChkBet1.EndPnt, ChkBet2.BegPnt, ChkBet2.EndPnt, IntPnt) = 1 Then
                                            ' The crossing gets a Z only when both lines are flat
                                            ' and at the same height, e.g. two lines at Z=12.5
                                            ' give a point at Z=12.5.
                                            If ChkBet1.BegPnt.Z.Equals(ChkBet1.EndPnt.Z) AndAlso ChkBet2.BegPnt.Z.Equals(ChkBet2.EndPnt.Z) AndAlso _
                                                    ChkBet1.BegPnt.Z.Equals(ChkBet2.BegPnt.Z) Then
                                                IntPnt = New Point3d(IntPnt.X, IntPnt.Y, ChkBet1.BegPnt.Z)
                                            End If
                                            If Not PntCol.Contains(IntPnt) Then PntCol.Add(IntPnt)
                                        End If
                                    End If
                                End If
                            Next
                        End If
                    Next
                ElseIf OthCen.Checked = True Then
                    ' Centre mode: an object counts only if both the width and the height of its
                    ' extents are within LinLen, and its point is the centre of those extents.
                    Dim MaxLen As Double : MaxLen = CType(LinLen.Text, Double)
                    For Each IteOid As ObjectId In GeoCol
                        Dim ActExt As Extents3d = DirectCast(IteOid.GetObject(OpenMode.ForRead), Entity).GeometricExtents
                        If SupExtExtents3d.Width(ActExt) <= MaxLen AndAlso SupExtExtents3d.Height(ActExt) <= MaxLen Then PntCol.Add(SupExtExtents3d.Center(ActExt))
                    Next
                End If

                ' Under a debugger each text boundary is drawn as a closed polyline with colour
                ' index 5 so that the search targets can be seen.
                If System.Diagnostics.Debugger.IsAttached = True Then
                    For Each IteTxt As TextBounds In TxtBnd
                        Dim NewPln As Polyline = CType(SupExtPoint3d.ToPolyline(IteTxt.BndPts), Polyline) : NewPln.ColorIndex = 5
                        NewPln.Closed = True : MdlSpc.AppendEntity(NewPln) : Trans.AddNewlyCreatedDBObject(NewPln, True)
                    Next
                End If

                If PntCol.Count > 0 Then
                    ' MaxDis is the search radius around each candidate point; text with no
                    ' boundary point within it is ignored.
                    Dim MaxLmt As Double : MaxLmt = MaxDis.Text.ToDouble
                    Call ProgressInit(ActEdt, "Evaluating: ", PntCol.Count)
                    For Each IteCen As Point3d In PntCol

                        ' PntNum stays "<Auto>" unless a text is found and the number option is
                        ' chosen.
                        Dim PntNum As String = "<Auto>" : Dim PntDes As String = "" : Dim TxtEle As String = ""
                        Dim TxtPts As New List(Of Point3d)
                        If TxtNon.Checked = False Then
                            Dim TxtRes As String = "" : Dim NeaDis As Double = Double.MaxValue
                            ' Single-text search: NeaDis is not reset between texts, so the result
                            ' is the overall nearest boundary point, and with <= a later text wins
                            ' a tie.
                            If TxtEl2.Checked = False Then
                                Dim NeaPnt As Point3d = New Point3d
                                For Each IteBnd As TextBounds In TxtBnd
                                    For Each ChkPnt As Point3d In IteBnd.BndPts
                                        Dim CurDis As Double : CurDis = Distance(IteCen, ChkPnt, False)
                                        If CurDis <= MaxLmt AndAlso CurDis <= NeaDis Then
                                            TxtRes = IteBnd.TxtStr : NeaPnt = ChkPnt : NeaDis = CurDis
                                        End If
                                    Next
                                Next
                                If TxtRes.Length > 0 Then TxtPts.Add(NeaPnt)
                            Else
                                ' Two-text search: finds the nearest in-range corner of each text
                                ' and sorts the texts by that distance.
                                Dim SorDic As New SortedDictionary(Of Double, DoubleData)
                                For Each IteBnd As TextBounds In TxtBnd
                                    Dim NeaPnt As Point3d = New Point3d
                                    For Each ChkPnt As Point3d In IteBnd.BndPts
                                        Dim CurDis As Double : CurDis = Distance(IteCen, ChkPnt, False)
                                        If CurDis <= MaxLmt AndAlso CurDis <= NeaDis Then
                                            NeaPnt = ChkPnt : NeaDis = CurDis
                                        End If
                                    Next
                                    ' The IsValid test on NeaPnt decides whether this text had a
                                    ' corner within range.
                                    If SupExtPoint3d.IsValid(NeaPnt) Then
                                        Dim ActDob As New DoubleData : ActDob.FndPnt = NeaPnt : ActDob.FndStr = IteBnd.TxtStr
                                        If Not SorDic.ContainsKey(NeaDis) Then
                                            SorDic.Add(NeaDis, ActDob)
                                        Else
                                            ' Distances that tie are nudged up by 1e-8 until
                                            ' unique, e.g. two texts both at 2.5 get keys 2.5 and
                                            ' 2.50000001, with the first text added kept first.
                                            NeaDis = NeaDis + 0.00000001
                                            Do While SorDic.ContainsKey(NeaDis)
                                                NeaDis = NeaDis + 0.00000001
                                            Loop
                                            SorDic.Add(NeaDis, ActDob)
                                        End If
                                    End If
                                    ' Reset so the next text's nearest corner is measured on its
                                    ' own.
                                    NeaDis = Double.MaxValue
                                Next
                                If SorDic.Count >= 2 Then
                                    Dim SorKey As New List(Of Double)(SorDic.Keys)
                                    Dim St1Dob As DoubleData = SorDic.Item(SorKey.Item(0))
                                    Dim St2Dob As DoubleData = SorDic.Item(SorKey.Item(1))
                                    ' The two nearest texts are joined with a dot, the one left of
                                    ' the point first: nearest "123" at X=95 and "45" for a point
                                    ' at X=100 give "123.45"; nearest at X=105 gives "45.123".
                                    If St1Dob.FndPnt.X < IteCen.X Then TxtRes = St1Dob.FndStr & "." & St2Dob.FndStr Else TxtRes = St2Dob.FndStr & "." & St1Dob.FndStr
                                    TxtPts.Add(St1Dob.FndPnt) : TxtPts.Add(St2Dob.FndPnt)
                                End If
                            End If
                            If TxtRes.Length > 0 Then
                                If TxtNum.Checked = True Then
                                    PntNum = TxtRes
                                ElseIf TxtEl1.Checked = True Or TxtEl2.Checked = True Then
                                    TxtEle = TxtRes
                                ElseIf TxtDes.Checked = True Then
                                    PntDes = TxtRes
                                ElseIf TxtNoe.Checked = True Then
                                    ' The "|" put in for MText line breaks separates the point
                                    ' number (first part) from the elevation (last part), e.g.
                                    ' "101|25.3".
                                    PntNum = SplitFirst(TxtRes, "|") : TxtEle = SplitLast(TxtRes, "|")
                                End If
                                ' A space standing for a decimal point, as in "123 45", becomes
                                ' "123.45"; when a dot is already present the spaces are simply
                                ' removed.
                                If TxtEle.Contains(" ") Then
                                    If Not TxtEle.Contains(".") Then TxtEle = StripDouble(TxtEle) : TxtEle = TxtEle.Replace(" ", ".")
                                    TxtEle = TxtEle.Replace(" ", "")
                                End If
                                ' Elevation text that still isn't numeric leaves the point's Z
                                ' unchanged.
                                If IsNumeric(TxtEle) Then IteCen.SetElevAbsolute(CType(TxtEle, Double))
                            End If
                        End If
                        Dim SrvPnt As New SurveyPoint
                        SrvPnt.Point = PntNum : SrvPnt.Location = IteCen : SrvPnt.RawDescription = PntDes : SrvCol.Add(SrvPnt)
                        ' One leader per text used, running from the new point to the text corner
                        ' it was matched to.
                        For Each IteBet As Point3d In TxtPts
                            Dim ChkBet As CheckVector
                            ChkBet.BegPnt = IteCen : ChkBet.EndPnt = IteBet : BetLst.Add(ChkBet)
                        Next
                        Call ProgressBump(ActEdt)

                    Next : Call ProgressStop(ActEdt)
                End If

            End If
#End Region

            EchoString(ActEdt, "DS> Posting (" & SrvCol.Count & ") Points to Drawing ... ", False) : DoEvents()
            ' Posts every gathered point at once, after all text has been read.
            Points.Add(SrvCol, False, "")
            EchoString(ActEdt, "DS> Posting (" & SrvCol.Count & ") Points to Drawing ... Done.", True) : DoEvents()
            ' Erasing and drawing leaders are alternatives; with TxtNot neither happens.
            If TxtDel.Checked = True Then
                ObjectErase(ActDbs, ObjCol)
            ElseIf TxtBet.Checked = True Then
                For Each IteBet As CheckVector In BetLst
                    Using NewEty As New Line ' Graphic Settings
                        ' Leaders are drawn in colour index 1 and are handed to the transaction
                        ' through AddNewlyCreatedDBObject.
                        NewEty.SetDatabaseDefaults() : NewEty.ColorIndex = 1 : NewEty.StartPoint = IteBet.BegPnt : NewEty.EndPoint = IteBet.EndPnt
                        MdlSpc.AppendEntity(NewEty) : Trans.AddNewlyCreatedDBObject(NewEty, True)
                    End Using
                Next
            End If : Dim StrTim As Date = Now : EchoString(ActEdt, "DS> Committing Transaction ... ", False) : DoEvents()
            ' Reports how long the commit took, in seconds to three decimals.
            Trans.Commit() : EchoString(ActEdt, "DS> Committing Transaction ... " & Now.Subtract(StrTim).TotalSeconds.ToString("0.000") & " Seconds", True) : DoEvents()
        End Using : Me.Close()

    End Sub

    Private Sub Cancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel.Click
        Me.Close()
    End Sub

    Private Sub DisPik_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DisPik.Click
        ' The form is hidden while the distance is picked on screen, and shown again whatever the
        ' prompt's result.
        Call FormHide(ActEdt, Me, False) : Dim DisOpt As New PromptDistanceOptions(vbNewLine & "DS> Distance:") : DisOpt.Only2d = True
        Dim DisRes As PromptDoubleResult = ActEdt.GetDistance(DisOpt)
        ' A cancelled prompt leaves the field as it was; a picked value is stored with two
        ' decimals.
        If DisRes.Status = PromptStatus.OK Then MaxDis.Text = Format(DisRes.Value, "0.00")
        Call FormShow(ActEdt, Me, False)
    End Sub

    Private Sub GeoSel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GeoSel.Click
        ' Text and MText are always selectable; the chosen geometry option adds the types it works
        ' on to the same filter.
        Call FormHide(ActEdt, Me, False) : Dim DxfStr As String = "TEXT,MTEXT"
        If OthNod.Checked Then
            DxfStr = DxfStr & ",CIRCLE,ELLIPSE,INSERT,POINT"
        ElseIf OthLin.Checked Then
            DxfStr = DxfStr & ",LINE"
        ElseIf OthCen.Checked Then
            DxfStr = DxfStr & ",LWPOLYLINE,POLYLINE,MLINE"
        End If
        ' Group code 0 filters by entity type, and the comma-separated list accepts any of the
        ' named types.
        Dim ValSel As New List(Of TypedValue) : ValSel.Add(New TypedValue(0, DxfStr)) : EchoString(ActEdt, "DS> Select " & DxfStr & " to process...", True)
        Dim SelFlt As New SelectionFilter(ValSel.ToArray) : Dim SelRes As PromptSelectionResult = ActEdt.GetSelection(SelFlt)
        ' A new selection replaces the previous one; after a cancelled selection the previous ids
        ' and the Accept state are kept.
        If SelRes.Status = PromptStatus.OK Then TxtCol = New List(Of ObjectId)(SelRes.Value.GetObjectIds) : Accept.Enabled = (TxtCol.Count > 0)
        Call FormShow(ActEdt, Me, False)
    End Sub

    ''' <summary>
    ''' Same pick as DisPik_Click, but it fills the length limit for the line and centre modes.
    ''' </summary>
    Private Sub LenPik_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LenPik.Click
        Call FormHide(ActEdt, Me, False) : Dim DisOpt As New PromptDistanceOptions(vbNewLine & "DS> Distance:") : DisOpt.Only2d = True
        Dim DisRes As PromptDoubleResult = ActEdt.GetDistance(DisOpt)
        If DisRes.Status = PromptStatus.OK Then LinLen.Text = Format(DisRes.Value, "0.00")
        Call FormShow(ActEdt, Me, False)
    End Sub

#End Region

#Region "Functions"

    ''' <summary>
    ''' Saves both fields and every option so that the next opening of the form restores them.
    ''' </summary>
    Private Sub MainForm_FormClosing(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        RegPutValue("MapWorks", ObjKey, "TxtDis", MaxDis.Text) : RegPutValue("MapWorks", ObjKey, "TxtLen", LinLen.Text) : RegPutValue("MapWorks", ObjKey, "TxtNum", TxtNum.Checked)
        RegPutValue("MapWorks", ObjKey, "TxtEl1", TxtEl1.Checked) : RegPutValue("MapWorks", ObjKey, "TxtEl2", TxtEl2.Checked) : RegPutValue("MapWorks", ObjKey, "TxtNoe", TxtNoe.Checked)
        RegPutValue("MapWorks", ObjKey, "TxtNon", TxtNon.Checked) : RegPutValue("MapWorks", ObjKey, "TxtDes", TxtDes.Checked) : RegPutValue("MapWorks", ObjKey, "OthNon", OthNon.Checked)
        RegPutValue("MapWorks", ObjKey, "OthNod", OthNod.Checked) : RegPutValue("MapWorks", ObjKey, "OthLin", OthLin.Checked) : RegPutValue("MapWorks", ObjKey, "OthCen", OthCen.Checked)
        RegPutValue("MapWorks", ObjKey, "TxtBet", TxtBet.Checked) : RegPutValue("MapWorks", ObjKey, "TxtDel", TxtDel.Checked) : RegPutValue("MapWorks", ObjKey, "TxtNot", TxtNot.Checked)
    End Sub

    Private Sub MainForm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        If DarkTheme(ActEdt) Then SetDark(Me, AppSupport.AppUseBlu)
        If System.Diagnostics.Debugger.IsAttached = False Then Me.Text = "MapWorks " & Me.Text
        ' Defaults apply only when no saved value exists: radius 10.0, length 5.0,
        ' elevation-from-text, line crossings and erase-source on.
        MaxDis.Text = CStr(RegGetValue("MapWorks", ObjKey, "TxtDis", "10.0")) : LinLen.Text = CStr(RegGetValue("MapWorks", ObjKey, "TxtLen", "5.0")) : TxtNum.Checked = CType(RegGetValue("MapWorks", ObjKey, "TxtNum", False), Boolean)
        TxtEl1.Checked = CType(RegGetValue("MapWorks", ObjKey, "TxtEl1", True), Boolean) : TxtEl2.Checked = CType(RegGetValue("MapWorks", ObjKey, "TxtEl2", False), Boolean) : TxtNoe.Checked = CType(RegGetValue("MapWorks", ObjKey, "TxtNoe", False), Boolean)
        TxtNon.Checked = CType(RegGetValue("MapWorks", ObjKey, "TxtNon", False), Boolean) : TxtDes.Checked = CType(RegGetValue("MapWorks", ObjKey, "TxtDes", False), Boolean) : OthNon.Checked = CType(RegGetValue("MapWorks", ObjKey, "OthNon", False), Boolean)
        OthNod.Checked = CType(RegGetValue("MapWorks", ObjKey, "OthNod", False), Boolean) : OthLin.Checked = CType(RegGetValue("MapWorks", ObjKey, "OthLin", True), Boolean) : OthCen.Checked = CType(RegGetValue("MapWorks", ObjKey, "OthCen", False), Boolean)
        TxtBet.Checked = CType(RegGetValue("MapWorks", ObjKey, "TxtBet", False), Boolean) : TxtDel.Checked = CType(RegGetValue("MapWorks", ObjKey, "TxtDel", True), Boolean) : TxtNot.Checked = CType(RegGetValue("MapWorks", ObjKey, "TxtNot", False), Boolean)
    End Sub

    Private Sub ShoHlp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ShoHlp.Click
        ShowHelp(ActEdt, ObjKey)
    End Sub

    ''' <summary>
    ''' Text-only mode has no candidate points to lead from, so leaders are switched off and TxtNot
    ''' is checked instead.
    ''' </summary>
    Private Sub OptionChanged(ByVal sender As Object, ByVal e As EventArgs) Handles OthNon.CheckedChanged, OthNod.CheckedChanged, OthLin.CheckedChanged
        If OthNon.Checked Then
            TxtNot.Checked = True : TxtBet.Enabled = False
        Else : TxtBet.Enabled = True
        End If
        ' The length field and its pick button only affect the line and centre modes, so they are
        ' disabled otherwise.
        If OthLin.Checked OrElse OthCen.Checked Then
            LinLen.Enabled = True : LenPik.Enabled = True
        Else
            LinLen.Enabled = False : LenPik.Enabled = False
        End If
    End Sub

#End Region

End Class
