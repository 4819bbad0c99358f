Imports DotNetSupp
Imports Teigha.Geometry
Imports Teigha.DatabaseServices
Imports IntelliCAD.EditorInput

''' <summary>
''' Converts drawn geometry into a new pipe network: each segment of the selected lines and
''' polylines becomes a pipe (elevations from its end points), each selected block, circle or point
''' a structure, and pipe ends with no structure within the snap tolerance get one of their own.
''' </summary>
Public Class NetConvGeom

    Private PipOids As New List(Of ObjectId)
    Private StrOids As New List(Of ObjectId)
    Private ObjKey As String = "PipNetCnv"

    Private Sub Accept_Click(sender As Object, e As EventArgs) Handles Accept.Click
        Dim SizVal As Double = GenStrings.ToDouble(PipSiz.Text)
        Dim DiaVal As Double = GenStrings.ToDouble(StrDia.Text)
        Dim TolVal As Double = GenStrings.ToDouble(SnpTol.Text)
        If GenStrings.IsInvalid(NetNam.Text) Then
            MsgBox("Network Name is Blank", MsgBoxStyle.Exclamation, Text)
            Exit Sub
        ElseIf PipOids.Count = 0 Then
            MsgBox("No Pipe Geometry Selected", MsgBoxStyle.Exclamation, Text)
            Exit Sub
        ElseIf SizVal <= 0 OrElse DiaVal <= 0 OrElse TolVal < 0 Then
            MsgBox("Sizes Must Be Positive", MsgBoxStyle.Exclamation, Text)
            Exit Sub
        End If
        Dim PipDic As New Dictionary(Of String, NetPipe)
        Dim StrDic As New Dictionary(Of String, NetStructure)
        Using Trans As Transaction = ActDbs.TransactionManager.StartTransaction
            If ComPipes.NetworkDictionary.Keys.Any(Function(NetKey) NetKey.ToUpper = ("DSPN_" & NetNam.Text).ToUpper) Then
                MsgBox("Network Name Exists", MsgBoxStyle.Exclamation, Text)
                Exit Sub
            End If
            ' Structures drawn as blocks, circles or points; a circle's radius is its size.
            For Each StrOid As ObjectId In StrOids
                Dim StrEnt As Entity = StrOid.GetObject(OpenMode.ForRead)
                Dim StrPnt As Point3d = SupExtEntity.Points(StrEnt, 0.0)(0)
                Dim StrSiz As Double = DiaVal
                If TypeOf StrEnt Is Circle Then StrSiz = CType(StrEnt, Circle).Radius
                AddStructure(StrDic, StrPnt, StrSiz)
            Next
            ' Every segment of a line or polyline is one pipe from its first vertex to the next.
            For Each PipOid As ObjectId In PipOids
                Dim VtxLst As List(Of Point3d) = SupExtEntity.Points(PipOid.GetObject(OpenMode.ForRead), 0.0)
                For VtxIdx As Integer = 0 To VtxLst.Count - 2
                    Dim BegPnt As Point3d = VtxLst(VtxIdx)
                    Dim EndPnt As Point3d = VtxLst(VtxIdx + 1)
                    If SupExtMath.Distance(BegPnt, EndPnt, False) > TolVal Then
                        Dim NewPip As New NetPipe("P" & (PipDic.Count + 1).ToString)
                        NewPip.BegPnt = SupExtPoint3d.To2D(BegPnt)
                        NewPip.EndPnt = SupExtPoint3d.To2D(EndPnt)
                        NewPip.BegElv = BegPnt.Z
                        NewPip.EndElv = EndPnt.Z
                        NewPip.PipSiz = SizVal
                        NewPip.TypNam = "Cylinder"
                        NewPip.BegStr = NodeName(StrDic, BegPnt, TolVal, DiaVal)
                        NewPip.EndStr = NodeName(StrDic, EndPnt, TolVal, DiaVal)
                        PipDic.Add(NewPip.PipNam, NewPip)
                    End If
                Next
            Next
            ' Inverts: the lowest end of the pipes flowing in, and of those flowing out; the sump
            ' is the lowest of these and the rim.
            For Each StrNam As String In New List(Of String)(StrDic.Keys)
                Dim StrDat As NetStructure = StrDic(StrNam)
                Dim InnLst As New List(Of Double)
                Dim OutLst As New List(Of Double)
                For Each PipDat As NetPipe In PipDic.Values
                    If PipDat.EndStr = StrNam Then InnLst.Add(PipDat.EndElv)
                    If PipDat.BegStr = StrNam Then OutLst.Add(PipDat.BegElv)
                Next
                If InnLst.Count > 0 Then StrDat.InvInn = InnLst.Min
                If OutLst.Count > 0 Then StrDat.InvOut = OutLst.Min
                InnLst.AddRange(OutLst)
                InnLst.Add(StrDat.RimElv)
                StrDat.SmpElv = InnLst.Min
                StrDic(StrNam) = StrDat
            Next
            ComPipes.NetworkCreate(NetNam.Text, StrDic, PipDic, ObjectId.Null, ObjectId.Null)
            If DelOld.Checked Then
                ObjectErase(ActDbs, PipOids)
                ObjectErase(ActDbs, StrOids)
            End If
            Trans.Commit()
        End Using
        EchoString(ActEdt, "DS> Network " & NetNam.Text & ": " & PipDic.Count.ToString & " Pipes, " & StrDic.Count.ToString & " Structures", True)
        Close()
    End Sub

    ''' <summary>
    ''' Adds a cylindrical structure at the point, named S1, S2 ... in order, with its rim at the
    ''' point's elevation; returns its name.
    ''' </summary>
    Private Function AddStructure(StrDic As Dictionary(Of String, NetStructure), StrPnt As Point3d, StrSiz As Double) As String
        Dim NewStr As New NetStructure("S" & (StrDic.Count + 1).ToString)
        NewStr.RimLoc = SupExtPoint3d.To2D(StrPnt)
        NewStr.RimElv = StrPnt.Z
        NewStr.StrDia = StrSiz
        NewStr.TypNam = "Cylinder"
        StrDic.Add(NewStr.StrNam, NewStr)
        Return NewStr.StrNam
    End Function

    Private Sub Cancel_Click(sender As Object, e As EventArgs) Handles Cancel.Click
        Close()
    End Sub

    Private Sub MainForm_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        GenRegistry.RegPutValue("MapWorks", ObjKey, "PipSiz", PipSiz.Text)
        GenRegistry.RegPutValue("MapWorks", ObjKey, "StrDia", StrDia.Text)
        GenRegistry.RegPutValue("MapWorks", ObjKey, "SnpTol", SnpTol.Text)
        GenRegistry.RegPutValue("MapWorks", ObjKey, "DelOld", DelOld.Checked)
    End Sub

    Private Sub MainForm_Load(sender As Object, e As EventArgs) Handles Me.Load
        If SupExtEditor.DarkTheme(ActEdt) Then GenForms.SetDark(Me, AppUseBlu)
        If Not Debugger.IsAttached Then Text = "MapWorks " & Text
        ' A date-time key makes a new network name on each run.
        NetNam.Text = GenDateTime.DateTimeKey(Nothing)
        PipSiz.Text = CStr(GenRegistry.RegGetValue("MapWorks", ObjKey, "PipSiz", "0.50"))
        StrDia.Text = CStr(GenRegistry.RegGetValue("MapWorks", ObjKey, "StrDia", "2.00"))
        SnpTol.Text = CStr(GenRegistry.RegGetValue("MapWorks", ObjKey, "SnpTol", "0.10"))
        DelOld.Checked = CBool(GenRegistry.RegGetValue("MapWorks", ObjKey, "DelOld", False))
    End Sub

    ''' <summary>
    ''' The structure nearest the point in plan within the tolerance, or a new one at the point.
    ''' </summary>
    Private Function NodeName(StrDic As Dictionary(Of String, NetStructure), NodPnt As Point3d, TolVal As Double, DiaVal As Double) As String
        Dim BstNam As String = ""
        Dim BstDis As Double = Double.MaxValue
        Dim NodLoc As Point2d = SupExtPoint3d.To2D(NodPnt)
        For Each StrPar As KeyValuePair(Of String, NetStructure) In StrDic
            Dim StrDis As Double = StrPar.Value.RimLoc.GetDistanceTo(NodLoc)
            If StrDis <= TolVal AndAlso StrDis < BstDis Then
                BstNam = StrPar.Key
                BstDis = StrDis
            End If
        Next
        If BstNam.Length = 0 Then BstNam = AddStructure(StrDic, NodPnt, DiaVal)
        Return BstNam
    End Function

    Private Sub PipSel_Click(sender As Object, e As EventArgs) Handles PipSel.Click
        PipOids = SelectObjects("DS> Select Pipe Lines ...", "LINE,LWPOLYLINE,POLYLINE")
        PipTxt.Text = PipOids.Count.ToString & " Selected"
    End Sub

    ''' <summary>
    ''' Hides the dialog for a selection of the given entity types; empty when cancelled.
    ''' </summary>
    Private Function SelectObjects(PmtStr As String, TypStr As String) As List(Of ObjectId)
        Dim RetLst As New List(Of ObjectId)
        FormHide(ActEdt, Me, False)
        EchoString(ActEdt, PmtStr, True)
        Dim FltLst As New List(Of TypedValue)
        FltLst.Add(New TypedValue(DxfCode.Start, TypStr))
        Dim SelRes As PromptSelectionResult = ActEdt.GetSelection(New SelectionFilter(FltLst.ToArray))
        If SelRes.Status = PromptStatus.OK Then RetLst.AddRange(SelRes.Value.GetObjectIds)
        FormShow(ActEdt, Me, False)
        Return RetLst
    End Function

    Private Sub ShoHlp_Click(sender As Object, e As EventArgs) Handles ShoHlp.Click
        ShowHelp(ActEdt, ObjKey)
    End Sub

    Private Sub StrSel_Click(sender As Object, e As EventArgs) Handles StrSel.Click
        StrOids = SelectObjects("DS> Select Structures ...", "INSERT,CIRCLE,POINT")
        StrTxt.Text = StrOids.Count.ToString & " Selected"
    End Sub

End Class
