' Draws station marks and key-point labels along a chosen alignment curve in model space, all
' inside one transaction. An alignment is chosen either from the list or by picking an entity.
' Either path fills the AliInf field, and Accept_Click reads that field, so Accept stays disabled
' until an alignment has loaded. Accept can first erase earlier labels. It then inserts interval
' blocks and labels at begin, end, curve and vertex points. Finally it tags every new entity with
' extended data holding the alignment's handle, which the next run's erase step matches. Form
' settings are restored from the registry on load and saved on close.
Imports DotNetSupp
Imports IntelliCAD.EditorInput
Imports Teigha.DatabaseServices
Imports Teigha.Geometry

Public Class AliStation

    ''' <summary>
    ''' Alignment currently shown in the form. It is Nothing until a list selection or a pick fills
    ''' it, and Accept_Click dereferences it without a check.
    ''' </summary>
    Private AliInf As Alignments.AlignInfo = Nothing
    ''' <summary>
    ''' Registered application name under which every created entity gets its extended data; the
    ''' erase step selects on it.
    ''' </summary>
    Private Const AppNam As String = "DSMW_CENLABEL"
    ''' <summary>
    ''' Registry key under which the form's settings are stored, also passed as the help topic key.
    ''' </summary>
    Private Const ObjKey As String = "AliStaCen"

    ''' <summary>
    ''' Builds all labels in one transaction and closes the form after commit. Distances along the
    ''' curve are measured from its start, while labels show stations, so station = distance +
    ''' AliInf.BegSta throughout.
    ''' </summary>
    Private Sub Accept_Click(sender As Object, e As EventArgs) Handles Accept.Click
        ' MajLay and MinLay name blocks loaded from GenDatFol below; the major block differs
        ' between the centered and offset styles.
        Dim MajLay As String = IIf(CenAli.Checked, "AliMajCen", "AliMajOfs")
        Dim MinLay As String = "AliMinMrk"
        Dim CenLay As String = "AliStaLin"
        Dim OfsLay As String = "AliStaOfs"
        Dim MinVal As Double = MinInt.Text.ToDouble
        Dim MajVal As Double = MajInt.Text.ToDouble
        Dim SclVal As Double = DrwScl.Text.ToDouble
        ' Interval marks are snapped to the minor interval through RoundBy, which gets the
        ' interval with opposite signs for begin and end. The exact begin and end stations are
        ' added separately below.
        Dim BegSta As Double = GenDouble.RoundBy(AliInf.BegSta, MinVal)
        Dim EndSta As Double = GenDouble.RoundBy(AliInf.EndSta, -MinVal)
        Using tr As Transaction = ActDbs.TransactionManager.StartTransaction
            Dim btb As BlockTable = ActDbs.BlockTableId.GetObject(OpenMode.ForRead)
            Dim btr As BlockTableRecord = ModelSpace(ActDbs, OpenMode.ForWrite)
            '
            If DelOld.Checked = True Then
                Dim DelGeo As New List(Of ObjectId)
                Dim DelTyp As New List(Of TypedValue)
                DelTyp.Add(New TypedValue(DxfCode.ExtendedDataRegAppName, AppNam))
                Dim DelFlt As New SelectionFilter(DelTyp.ToArray)
                ' Only entities carrying extended data for AppNam come back. Each is kept for
                ' erasing only if one of its entries ties it to this alignment.
                Dim DelSel As PromptSelectionResult = ActEdt.SelectAll(New SelectionFilter(DelTyp.ToArray))
                If DelSel.Value IsNot Nothing Then
                    For Each DelOid As ObjectId In DelSel.Value.GetObjectIds
                        ' An entity matches either by an ASCII string equal to the upper-cased
                        ' alignment name or by a handle equal to the alignment's handle; either
                        ' match is enough.
                        For Each AliXrc As TypedValue In DirectCast(DelOid.GetObject(OpenMode.ForRead), Entity).GetXDataForApplication(AppNam)
                            If AliXrc.TypeCode = DxfCode.ExtendedDataAsciiString Then
                                If AliXrc.Value = AliInf.AliNam.ToUpper Then
                                    DelGeo.CheckAdd(DelOid)
                                End If
                            ElseIf AliXrc.TypeCode = DxfCode.ExtendedDataHandle Then
                                If AliXrc.HandleEquals(AliInf.HorOid) Then
                                    DelGeo.CheckAdd(DelOid)
                                End If
                            End If
                        Next
                    Next
                    ObjectErase(ActDbs, DelGeo)
                End If
            End If
            ' Collects every entity created below so the extended-data tag can be written to all
            ' of them at the end.
            Dim AliGeo As New List(Of ObjectId)
            Dim AliEnt As Curve = AliInf.HorOid.GetObject(OpenMode.ForRead)
            ' Vertex data of the curve, used later for arc bulges and vertex labels.
            Dim AliDat As List(Of Vertex3d) = GenFigures.GetData(AliEnt)
            '
            If SupExtBlockRec.LoadFromPath(GenDatFol, MajLay) = True And SupExtBlockRec.LoadFromPath(GenDatFol, MinLay) = True Then
                ' Stations to mark are the exact begin, every snapped minor station between, and
                ' the exact end. With MinVal 50, a snapped range of 1250 to 1750 and an alignment
                ' running 1234.5 to 1780, the list is 1234.5, 1250, 1300, ..., 1750, 1780. Snapped
                ' values equal to the exact ends are skipped to avoid doubles.
                Dim StaBnd As New List(Of Double) From {AliInf.BegSta}
                For StaEnd As Double = BegSta To EndSta Step MinVal
                    If StaEnd <> AliInf.BegSta AndAlso StaEnd <> AliInf.EndSta Then StaBnd.Add(StaEnd)
                Next
                StaBnd.Add(AliInf.EndSta)
                For Each AliPos As Double In StaBnd
                    ' The final entry is moved to the curve's full length, so the last distance
                    ' passed to GetPointAtDist equals TotLen rather than a stored end station.
                    If AliPos = StaBnd(StaBnd.Count - 1) Then AliPos = AliInf.TotLen + AliInf.BegSta
                    ' LenPos is the distance from the curve start, which is what GetPointAtDist
                    ' needs.
                    Dim LenPos As Double = AliPos - AliInf.BegSta
                    Dim StaPnt As Point3d = AliEnt.GetPointAtDist(LenPos)
                    ' Direction at the mark comes from a point 0.1 units away: ahead at the start,
                    ' where nothing lies behind, and behind everywhere else. The argument order is
                    ' swapped between the two cases so both measure the same sense of travel along
                    ' the curve.
                    Dim StaAng As Double = 0.0
                    If LenPos = 0.0 Then
                        StaAng = AngleMath(PointAtDist(AliEnt, LenPos + 0.1, True), StaPnt)
                    Else
                        StaAng = AngleMath(StaPnt, PointAtDist(AliEnt, LenPos - 0.1, True))
                    End If
                    Dim TagLay As String = ""
                    Dim AttVal As New Dictionary(Of String, String)
                    ' Stations that are exact multiples of the major interval get the major block.
                    ' With MajVal 100, 1300 Mod 100 = 0 is major, while 1250 and the fractional
                    ' begin 1234.5 are minor. Minor marks get no attribute values.
                    If AliPos Mod MajVal = 0 Then
                        TagLay = MajLay
                        If CenAli.Checked = True Then
                            ' The centered style turns the block a quarter turn and splits the
                            ' station text at the plus sign. For example, 1300 formats as "13+00",
                            ' giving MAJOR "13" and MINOR "00".
                            StaAng += (Math.PI / 2.0)
                            Dim StaSpt As String() = AliPos.ToString("0+00").Split("+"c)
                            AttVal.Add("MAJOR", StaSpt(0))
                            AttVal.Add("MINOR", StaSpt(1))
                        Else
                            ' The offset style turns the block a half turn and puts the whole
                            ' formatted station, such as "13+00", in STATION.
                            StaAng += Math.PI
                            AttVal.Add("STATION", AliPos.ToString("0+00"))
                        End If
                    Else
                        TagLay = MinLay
                    End If
                    ' When LblTxtOri is set, an angle whose azimuth from Math2Azimuth exceeds 180
                    ' is turned by a further half turn.
                    If LblTxtOri = True Then
                        Dim RotDeg As Double = Math2Azimuth(StaAng)
                        If RotDeg > 180 Then StaAng += Math.PI
                    End If
                    Dim btrTag As BlockTableRecord = btb(TagLay).GetObject(OpenMode.ForRead, False)
                    ' The reference is appended to model space and the transaction before its
                    ' attributes are added, so the attributes attach to a reference that already
                    ' lives in the database.
                    Using StaRef As New BlockReference(StaPnt, btb(TagLay))
                        StaRef.SetDatabaseDefaults()
                        StaRef.ScaleFactors = New Scale3d(SclVal, SclVal, SclVal)
                        StaRef.LayerId = LayerAdd(ActDbs, DrwLay.Text, -1)
                        ' Color index 0 is ByBlock.
                        StaRef.ColorIndex = 0
                        StaRef.Rotation = StaAng
                        btr.AppendEntity(StaRef)
                        tr.AddNewlyCreatedDBObject(StaRef, True)
                        If btrTag.HasAttributeDefinitions Then
                            ' One attribute reference is created per attribute definition in the
                            ' block. SetAttributeFromBlock places it with the reference's
                            ' transform, so the inserted scale and rotation apply.
                            For Each tagOid As ObjectId In btrTag
                                Dim tagEnt As Entity = tr.GetObject(tagOid, OpenMode.ForWrite)
                                If TypeOf tagEnt Is AttributeDefinition Then
                                    Using tagAtr As AttributeDefinition = DirectCast(tagEnt, AttributeDefinition)
                                        Using Attr As New AttributeReference
                                            Attr.SetDatabaseDefaults()
                                            Attr.SetAttributeFromBlock(tagAtr, StaRef.BlockTransform)
                                            ' The dictionary lookup is case-sensitive, so only
                                            ' tags spelled exactly MAJOR, MINOR or STATION receive
                                            ' values. Other tags keep the definition's default
                                            ' text.
                                            If AttVal.ContainsKey(Attr.Tag) = True Then
                                                Attr.TextString = AttVal(Attr.Tag)
                                            End If
                                            StaRef.AttributeCollection.AppendAttribute(Attr)
                                            tr.AddNewlyCreatedDBObject(Attr, True)
                                        End Using
                                    End Using
                                End If
                            Next
                        End If
                        AliGeo.Add(StaRef.ObjectId)
                    End Using
                Next
            End If
            ' Key-point labels need the center-label block. The offset block is optional and only
            ' gates the PI offset drawing.
            If SupExtBlockRec.LoadFromPath(GenDatFol, CenLay) = True Then
                Dim ExtOfs As Boolean = SupExtBlockRec.LoadFromPath(GenDatFol, OfsLay)
                ' Each entry pairs a distance along the curve, not a station, with a point type.
                ' BP and EP sit at 0 and at the total length.
                Dim VtxLst As New List(Of KeyValuePair(Of Double, String))
                If LabBen.Checked = True Then
                    VtxLst.Add(New KeyValuePair(Of Double, String)(0.0, "BP"))
                    VtxLst.Add(New KeyValuePair(Of Double, String)(AliInf.TotLen, "EP"))
                End If
                If LabPct.Checked = True Then
                    ' Every point returned by CurveInfo becomes PC when its type is BC and PT
                    ' otherwise.
                    For Each VtxPot As KeyValuePair(Of Double, String) In CurveInfo(AliEnt)
                        VtxLst.Add(New KeyValuePair(Of Double, String)(VtxPot.Key, IIf(VtxPot.Value = "BC", "PC", "PT")))
                    Next
                End If
                If LabPis.Checked = True Or LabPip.Checked = True Or LabVtx.Checked = True Then
                    ' Each segment with a nonzero bulge is an arc. ExtCurveX is built from its two
                    ' end vertices and the bulge, and the arc is skipped unless CrvSol is true.
                    For VtxPos As Integer = 0 To AliDat.Count - 1
                        If AliDat(VtxPos).Bulge <> 0.0 Then
                            Using CirAli As New ExtCurveX(AliDat(VtxPos).Point, AliDat(VtxPos + 1).Point, AliDat(VtxPos).Bulge)
                                If CirAli.CrvSol = True Then
                                    ' The PI entry sits at the distance of the arc midpoint on the
                                    ' alignment. It is added only if no entry already lies within
                                    ' 1e-8 of that distance, including the BP, EP, PC and PT
                                    ' entries added earlier.
                                    Dim CirPos As Double = AliEnt.GetDistAtPoint(CirAli.ArcMid)
                                    If LabPis.Checked = True Then
                                        Dim ChkDup As Boolean = False
                                        For Each CheckVtx As KeyValuePair(Of Double, String) In VtxLst
                                            If GenDouble.FuzzEqual(CheckVtx.Key, CirPos, 0.00000001) = True Then
                                                ChkDup = True
                                                Exit For
                                            End If
                                        Next
                                        If ChkDup = False Then VtxLst.Add(New KeyValuePair(Of Double, String)(CirPos, "PI"))
                                    End If
                                    ' Offset drawing needs both the option and the offset block.
                                    ' It inserts the block at IntPnt and draws lines from both arc
                                    ' ends to that point, and all three entities go into AliGeo.
                                    If LabPip.Checked = True And ExtOfs = True Then
                                        Dim btrTag As BlockTableRecord = btb(OfsLay).GetObject(OpenMode.ForRead, False)
                                        Dim OfsLin As Line = Nothing
                                        Using OfsRef As New BlockReference(CirAli.IntPnt, btb(OfsLay))
                                            OfsRef.SetDatabaseDefaults()
                                            OfsRef.ScaleFactors = New Scale3d(SclVal, SclVal, SclVal)
                                            OfsRef.LayerId = LayerAdd(ActDbs, DrwLay.Text, -1)
                                            OfsRef.ColorIndex = 0
                                            btr.AppendEntity(OfsRef)
                                            tr.AddNewlyCreatedDBObject(OfsRef, True)
                                            If btrTag.HasAttributeDefinitions Then
                                                For Each tagOid As ObjectId In btrTag
                                                    Dim tagEnt As Entity = tr.GetObject(tagOid, OpenMode.ForWrite)
                                                    If TypeOf tagEnt Is AttributeDefinition Then
                                                        Using tagAtr As AttributeDefinition = DirectCast(tagEnt, AttributeDefinition)
                                                            Using Attr As New AttributeReference
                                                                Attr.SetDatabaseDefaults()
                                                                Attr.SetAttributeFromBlock(tagAtr, OfsRef.BlockTransform)
                                                                ' Tags are upper-cased before comparing here, unlike
                                                                ' the major-mark lookup above. STATION shows the
                                                                ' midpoint distance converted to a station, and
                                                                ' OFFSET shows ExtDis to two decimals.
                                                                If Attr.Tag.ToUpper = "STATION" Then
                                                                    Attr.TextString = Format(CirPos + AliInf.BegSta, AliStaFmt)
                                                                ElseIf Attr.Tag.ToUpper = "OFFSET" Then
                                                                    Attr.TextString = CirAli.ExtDis.ToString("0.00")
                                                                End If
                                                                OfsRef.AttributeCollection.AppendAttribute(Attr)
                                                                tr.AddNewlyCreatedDBObject(Attr, True)
                                                            End Using
                                                        End Using
                                                    End If
                                                Next
                                            End If
                                            AliGeo.Add(OfsRef.ObjectId)
                                        End Using
                                        OfsLin = New Line(CirAli.BegPnt, CirAli.IntPnt)
                                        OfsLin.SetDatabaseDefaults()
                                        OfsLin.LayerId = LayerAdd(ActDbs, DrwLay.Text, -1)
                                        OfsLin.ColorIndex = 0
                                        btr.AppendEntity(OfsLin)
                                        tr.AddNewlyCreatedDBObject(OfsLin, True)
                                        AliGeo.Add(OfsLin.ObjectId)
                                        OfsLin = New Line(CirAli.EndPnt, CirAli.IntPnt)
                                        OfsLin.SetDatabaseDefaults()
                                        OfsLin.LayerId = LayerAdd(ActDbs, DrwLay.Text, -1)
                                        OfsLin.ColorIndex = 0
                                        btr.AppendEntity(OfsLin)
                                        tr.AddNewlyCreatedDBObject(OfsLin, True)
                                        AliGeo.Add(OfsLin.ObjectId)
                                    End If
                                End If
                            End Using
                        End If
                        ' Vertex labels use each vertex's distance along the curve and the same
                        ' 1e-8 duplicate check. A vertex at an already listed PC, PT or PI
                        ' distance therefore gets no PP entry.
                        If LabVtx.Checked = True Then
                            Dim PntPos As Double = AliEnt.GetDistAtPoint(AliDat(VtxPos).Point)
                            Dim ChkDup As Boolean = False
                            For Each CheckVtx As KeyValuePair(Of Double, String) In VtxLst
                                If GenDouble.FuzzEqual(CheckVtx.Key, PntPos, 0.00000001) = True Then
                                    ChkDup = True
                                    Exit For
                                End If
                            Next
                            If ChkDup = False Then VtxLst.Add(New KeyValuePair(Of Double, String)(PntPos, "PP"))
                        End If
                    Next
                End If
                ' Entries are drawn in list order, and any with a negative distance are skipped.
                For Each VtxPot As KeyValuePair(Of Double, String) In VtxLst
                    Dim VtxDis As Double = VtxPot.Key
                    If VtxDis >= 0.0 Then
                        ' PI and PP entries keep the bare "<Sta>" template, while the other types
                        ' use the user's template text. For example, "BP:<Sta>" at distance 0
                        ' becomes "BP:" followed by the begin station in AliStaFmt.
                        Dim VtxTmp As String = "<Sta>"
                        Select Case VtxPot.Value
                            Case "BP" : VtxTmp = TplBeg.Text
                            Case "EP" : VtxTmp = TplEnd.Text
                            Case "PC" : VtxTmp = TplCub.Text
                            Case "PT" : VtxTmp = TplCue.Text
                        End Select
                        Dim VtxPnt As Point3d = PointAtDist(AliEnt, VtxDis, True)
                        Dim btrCen As BlockTableRecord = btb(CenLay).GetObject(OpenMode.ForRead, False)
                        Using StaLab As New BlockReference(VtxPnt, btb(CenLay))
                            StaLab.SetDatabaseDefaults()
                            StaLab.ScaleFactors = New Scale3d(SclVal, SclVal, SclVal)
                            StaLab.LayerId = LayerAdd(ActDbs, DrwLay.Text, -1)
                            StaLab.ColorIndex = 0
                            ' As with the marks, the direction point is 0.1 ahead at the start and
                            ' 0.1 behind elsewhere. At the start the extra half turn makes up for
                            ' looking forward instead of back. Every label then gets a quarter
                            ' turn so it stands across the alignment.
                            Dim LabSta As Double = IIf(VtxDis = 0.0, VtxDis + 0.1, VtxDis - 0.1)
                            StaLab.Rotation = AngleMath(VtxPnt, PointAtDist(AliEnt, LabSta, True))
                            If VtxDis = 0.0 Then StaLab.Rotation += Math.PI
                            StaLab.Rotation += (Math.PI / 2.0)
                            btr.AppendEntity(StaLab)
                            tr.AddNewlyCreatedDBObject(StaLab, True)
                            If btrCen.HasAttributeDefinitions Then
                                For Each tagOid As ObjectId In btrCen
                                    Dim tagEnt As Entity = tr.GetObject(tagOid, OpenMode.ForWrite)
                                    If TypeOf tagEnt Is AttributeDefinition Then
                                        Using tagAtr As AttributeDefinition = DirectCast(tagEnt, AttributeDefinition)
                                            Using Attr As New AttributeReference
                                                Attr.SetDatabaseDefaults()
                                                Attr.SetAttributeFromBlock(tagAtr, StaLab.BlockTransform)
                                                ' Every attribute of the label block receives the
                                                ' same filled-in template text.
                                                Attr.TextString = VtxTmp.Replace("<Sta>", Format(VtxDis + AliInf.BegSta, AliStaFmt))
                                                StaLab.AttributeCollection.AppendAttribute(Attr)
                                                tr.AddNewlyCreatedDBObject(Attr, True)
                                            End Using
                                        End Using
                                    End If
                                Next
                            End If
                            AliGeo.Add(StaLab.ObjectId)
                        End Using
                    End If
                Next
            End If
            ' The application name is registered before any entity gets extended data under it.
            RegAppAdd(ActDbs, AppNam)
            Using AliXrc As New ResultBuffer
                AliXrc.Add(New TypedValue(DxfCode.ExtendedDataRegAppName, AppNam))
                ' Only the alignment handle is written, so the erase step matches labels from this
                ' run by that handle. Every collected entity is given this same buffer.
                AliXrc.Add(New TypedValue(DxfCode.ExtendedDataHandle, AliInf.HorOid.Handle))
                For Each AliOid As ObjectId In AliGeo
                    DirectCast(AliOid.GetObject(OpenMode.ForWrite), Entity).XData = AliXrc
                Next
            End Using
            ' Nothing drawn or erased is kept unless this commit is reached.
            tr.Commit()
        End Using
        Me.Close()
    End Sub

    ''' <summary>
    ''' Reloads the alignment by the list's text and shows its stations, point count, length and
    ''' extents in the grid. Enabling Accept here is what lets a run start.
    ''' </summary>
    Private Sub AliLst_SelectedIndexChanged(sender As Object, e As EventArgs) Handles AliLst.SelectedIndexChanged
        Using tr As Transaction = ActDbs.TransactionManager.StartTransaction
            AliInf = GetInfo(AliLst.Text)
            Dim AliEnt As Entity = AliInf.HorOid.GetObject(OpenMode.ForRead)
            BegSta.Text = Format(AliInf.BegSta, "0.00")
            EndSta.Text = Format(AliInf.EndSta, "0.00")
            WrkGrd.Rows.Clear()
            WrkGrd.Rows.Add({"Name:", AliInf.AliNam})
            WrkGrd.Rows.Add({"BegSta:", AliInf.BegSta.ToString(AliStaFmt)})
            WrkGrd.Rows.Add({"EndSta:", AliInf.EndSta.ToString(AliStaFmt)})
            WrkGrd.Rows.Add({"Points:", AliInf.NumPts})
            WrkGrd.Rows.Add({"Length:", AliInf.TotLen.ToString("0.00")})
            ' Extent rows report Z as elevation, Y as northing and X as easting.
            WrkGrd.Rows.Add({"ElvMin:", AliInf.ExtBox.MinPoint.Z.ToString("0.00")})
            WrkGrd.Rows.Add({"ElvMax:", AliInf.ExtBox.MaxPoint.Z.ToString("0.00")})
            WrkGrd.Rows.Add({"NorMin:", AliInf.ExtBox.MinPoint.Y.ToString("0.00")})
            WrkGrd.Rows.Add({"NorMax:", AliInf.ExtBox.MaxPoint.Y.ToString("0.00")})
            WrkGrd.Rows.Add({"EasMin:", AliInf.ExtBox.MinPoint.X.ToString("0.00")})
            WrkGrd.Rows.Add({"EasMax:", AliInf.ExtBox.MaxPoint.X.ToString("0.00")})
            WrkGrd.CurrentCell = Nothing
            Accept.Enabled = True
        End Using
    End Sub

    ''' <summary>
    ''' Lets the user pick the alignment entity in the drawing instead of choosing it from the list.
    ''' The pick is accepted only when GetInfo returns a valid id; otherwise AliInf keeps its
    ''' previous value.
    ''' </summary>
    Private Sub AliPik_Click(sender As Object, e As EventArgs) Handles AliPik.Click
        Dim AliSel As New PromptEntityOptions(vbLf & "DS> Select Alignment: ")
        AliSel.SetRejectMessage(vbLf & "DS> Selection Error !")
        Dim AliRes As PromptEntityResult = ActEdt.GetEntity(AliSel)
        If AliRes.Status = PromptStatus.OK Then
            Dim AliOid As ObjectId = AliRes.ObjectId
            Using tr As Transaction = ActDbs.TransactionManager.StartTransaction
                Dim PikInf As Alignments.AlignInfo = GetInfo(AliOid)
                If PikInf.HorOid.IsValid = True Then
                    AliInf = PikInf
                    ' Setting the list text to the picked name keeps the list in step with AliInf.
                    AliLst.Text = AliInf.AliNam
                    EchoString(ActEdt, "DS> Alignment: " & AliInf.AliNam & " (" & AliInf.BegSta.ToString("0.00") & " > " & AliInf.EndSta.ToString("0.00") & ")", True)
                End If
            End Using
        End If
    End Sub

    Private Sub Cancel_Click(sender As Object, e As EventArgs) Handles Cancel.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Runs however the form closes, so settings are saved after both Accept and Cancel.
    ''' MainForm_Load reads them back under the same key.
    ''' </summary>
    Private Sub MainForm_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        RegPutValue("MapWorks", ObjKey, "MajInt", MajInt.Text)
        RegPutValue("MapWorks", ObjKey, "MinInt", MinInt.Text)
        RegPutValue("MapWorks", ObjKey, "DrwLay", DrwLay.Text)
        RegPutValue("MapWorks", ObjKey, "CenAli", CenAli.Checked)
        RegPutValue("MapWorks", ObjKey, "OfsPar", OfsPar.Checked)
        RegPutValue("MapWorks", ObjKey, "LabBen", LabBen.Checked)
        RegPutValue("MapWorks", ObjKey, "LabPct", LabPct.Checked)
        RegPutValue("MapWorks", ObjKey, "LabPis", LabPis.Checked)
        RegPutValue("MapWorks", ObjKey, "LabPip", LabPip.Checked)
        RegPutValue("MapWorks", ObjKey, "LabVtx", LabVtx.Checked)
        RegPutValue("MapWorks", ObjKey, "DelOld", DelOld.Checked)
        RegPutValue("MapWorks", ObjKey, "DrwScl", DrwScl.Text)
        RegPutValue("MapWorks", ObjKey, "TplBeg", TplBeg.Text)
        RegPutValue("MapWorks", ObjKey, "TplEnd", TplEnd.Text)
        RegPutValue("MapWorks", ObjKey, "TplCub", TplCub.Text)
        RegPutValue("MapWorks", ObjKey, "TplCue", TplCue.Text)
    End Sub

    ''' <summary>
    ''' Restores saved settings with their defaults, then fills the alignment and layer lists.
    ''' </summary>
    Private Sub MainForm_Load(sender As Object, e As EventArgs) Handles Me.Load
        If DarkTheme(ActEdt) = True Then
            SetDark(Me, AppUseBlu)
        End If
        If Not Debugger.IsAttached Then
            Me.Text = "MapWorks " & Me.Text
        End If
        MajInt.Text = RegGetValue("MapWorks", ObjKey, "MajInt", "100.0")
        MinInt.Text = RegGetValue("MapWorks", ObjKey, "MinInt", "50.0")
        DrwLay.Text = RegGetValue("MapWorks", ObjKey, "DrwLay", "Alignment")
        ' The default drawing scale is the current TEXTSIZE system variable, formatted to two
        ' decimals.
        DrwScl.Text = RegGetValue("MapWorks", ObjKey, "DrwScl", Format(IntelliCAD.ApplicationServices.Core.Application.GetSystemVariable("TEXTSIZE"), "0.00"))
        CenAli.Checked = RegGetValue("MapWorks", ObjKey, "CenAli", True)
        OfsPar.Checked = RegGetValue("MapWorks", ObjKey, "OfsPar", False)
        LabBen.Checked = RegGetValue("MapWorks", ObjKey, "LabBen", True)
        LabPct.Checked = RegGetValue("MapWorks", ObjKey, "LabPct", True)
        LabPis.Checked = RegGetValue("MapWorks", ObjKey, "LabPis", False)
        LabPip.Checked = RegGetValue("MapWorks", ObjKey, "LabPip", False)
        LabVtx.Checked = RegGetValue("MapWorks", ObjKey, "LabVtx", False)
        DelOld.Checked = RegGetValue("MapWorks", ObjKey, "DelOld", True)
        TplBeg.Text = RegGetValue("MapWorks", ObjKey, "TplBeg", "BP:<Sta>")
        TplEnd.Text = RegGetValue("MapWorks", ObjKey, "TplEnd", "EP:<Sta>")
        TplCub.Text = RegGetValue("MapWorks", ObjKey, "TplCub", "PC:<Sta>")
        TplCue.Text = RegGetValue("MapWorks", ObjKey, "TplCue", "PT:<Sta>")
        Using tr As Transaction = ActDbs.TransactionManager.StartTransaction
            Dim AliLst As List(Of String) = Alignments.GetList
            ' Selecting the first alignment raises AliLst_SelectedIndexChanged, which loads AliInf
            ' and enables Accept. When there are no alignments, Accept is disabled.
            If AliLst.Count > 0 Then
                Me.AliLst.Items.AddRange(AliLst.ToArray)
                Me.AliLst.SelectedIndex = 0
            Else
                Accept.Enabled = False
            End If
            DrwLay.Items.AddRange(LayerList(ActDbs, False).ToArray)
        End Using
    End Sub

    ''' <summary>
    ''' Warns once the form is visible when no alignments were listed, and disables Accept again.
    ''' </summary>
    Private Sub MainForm_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        If AliLst.Items.Count = 0 Then
            MsgBox("No Alignments Defined!", MsgBoxStyle.Exclamation, Me.Text)
            Accept.Enabled = False
        End If
    End Sub

    Private Sub ShoHlp_Click(sender As Object, e As EventArgs) Handles ShoHlp.Click
        ShowHelp(ActEdt, ObjKey)
    End Sub

    ''' <summary>
    ''' This handler and the next four export the grid contents to the clipboard, Excel, a browser,
    ''' a drawing table and Word.
    ''' </summary>
    Private Sub TblCpy_Click(sender As Object, e As EventArgs) Handles TbrCpy.Click
        GenDataGrid.SendToClipboard(WrkGrd)
    End Sub

    Private Sub TblExl_Click(sender As Object, e As EventArgs) Handles TbrExl.Click
        GenDataGrid.SendToExcel(WrkGrd, False)
    End Sub

    Private Sub TblPrt_Click(sender As Object, e As EventArgs) Handles TbrPrt.Click
        SupExtDataGrid.SendToBrowser(WrkGrd)
    End Sub

    Private Sub TbrTbl_Click(sender As Object, e As EventArgs) Handles TbrTbl.Click
        SupExtDataGrid.SendToTable(WrkGrd)
    End Sub

    Private Sub TblWrd_Click(sender As Object, e As EventArgs) Handles TbrWrd.Click
        GenDataGrid.SendToWord(WrkGrd, False)
    End Sub

End Class
