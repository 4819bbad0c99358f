' Turns one polyline into the text of a parcel legal description by filling text templates held in
' VarDic, one template per leg, and optionally builds a parallel list of raw traverse records with
' a closure report. Poly2String walks the vertices in order and keeps a sliding window of points
' (the prior segment start, the current start and the next vertex) plus the previous arc's center
' and bulge, so each arc can be labelled tangent, compound, reverse or non-tangent against the
' element before it. Shared form state feeds it: the VarDic settings, CrdMsk and DisMsk formats,
' DesCol point descriptions, the selected alignment in AliLst with tolerance TolVal, ParNam,
' ParDes and the PrcClo flag. Leg text is joined into one string, parcel-wide tokens are replaced
' last, and the result is returned to the caller.
Option Explicit On
Imports Teigha.DatabaseServices
Imports Teigha.Geometry
Imports System.IO
Imports TorneTix.SupExtMath
Imports DotNetSupp.GenStrings
Imports DotNetSupp.GenMath
Imports DotNetSupp.GenConvert
Imports DotNetSupp.GenDouble
Imports DotNetSupp.GenFormat
Imports DotNetSupp.GenSystem
Partial Public Class ParLegWriter
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Builds the description by taking the BegTpl template for vertex 0, then one LinSeg or curve
    ''' template per segment, each filled with geometry tokens, and joining them with line breaks or
    ''' spaces. When PriBnd is True it also collects SP and TR records in PriStr and walks a
    ''' traverse, CurPnt, along the rounded bearings and distances it writes, so the closure report
    ''' reflects the printed values rather than the exact geometry.
    ''' </summary>
    Private Function Poly2String(ByVal PrcPln As Polyline, _
                                  Optional ByVal PriBnd As Boolean = False) _
                                  As String

        ' PriStr accumulates the raw records, one per line; BrgStr holds the bearing in the form
        ' Brg2Az reads back when stepping the traverse.
        Dim PriStr As String
        Dim BrgStr As String
        PriStr = ""
        BrgStr = ""

        Dim LegLin As String
        Dim CurLin As String
        Dim VerTot As Integer
        Dim CloPts As Boolean
        Dim OnArc As Boolean

        ' RetPnt is the center of the previous arc, DstRef its bulge (0 after a line), PriPnt the
        ' start of the previous segment, and PrvPnt the start of the current one; together they
        ' let each arc be compared with whatever came before it.
        Dim RetPnt As Point3d
        Dim CurPnt As Point3d
        Dim PobPnt As Point3d
        Dim NxtPnt As Point3d
        Dim CurBlg As Double
        Dim PrvBlg As Double
        Dim DstRef As Double
        Dim SegTok As Double
        Dim PriPnt As Point3d
        Dim PrvPnt As Point3d
        Dim CumDst As Double

        ' On a closed polyline the closing edge, from the last vertex back to vertex 0, counts as
        ' the element that precedes the first segment, so its start point, bulge and, if curved,
        ' its center are loaded up front.
        VerTot = PrcPln.NumberOfVertices
        CloPts = PrcPln.Closed
        If CloPts Then
            ' PriPnt is set to the last vertex so that a first arc after a straight closing edge
            ' can be tested for tangency against that edge.
            PriPnt = PrcPln.GetPoint3dAt(VerTot - 1)
            PrvBlg = PrcPln.GetBulgeAt(VerTot - 1)
            If Not PrvBlg = 0 Then
                ' The closing edge runs from the last vertex back to vertex 0.
                PrvPnt = PrcPln.GetPoint3dAt(VerTot - 1)
                NxtPnt = PrcPln.GetPoint3dAt(0)
                Dim XstVln As Double
                ' Center of the arc from its bulge: XstVln is the center's offset from the chord
                ' midpoint in half-chord units. For a quarter circle the bulge is about 0.4142,
                ' giving (2.4142 - 0.4142) / 2 = 1; from (0,0) to (2,0) the center comes out at
                ' (1,1). A bulge of 1 (half circle) gives 0, the chord midpoint.
                XstVln = ((1 / PrvBlg) - PrvBlg) * 0.5
                Dim CenEas As Double
                Dim CenNor As Double
                CenEas = (PrvPnt.X + NxtPnt.X - (NxtPnt.Y - PrvPnt.Y) * XstVln) / 2
                CenNor = (PrvPnt.Y + NxtPnt.Y + (NxtPnt.X - PrvPnt.X) * XstVln) / 2
                RetPnt = New Point3d(CenEas, CenNor, 0)
                DstRef = PrvBlg
                OnArc = True
            End If
            ' One extra pass is added so the loop also writes the closing edge; four vertices give
            ' segments 1 to 4, the last ending at vertex 0.
            VerTot = VerTot + 1
        Else
            ' Sentinel coordinates mark that no segment precedes the first one, so the first arc
            ' of an open polyline cannot be tested for tangency.
            PriPnt = New Point3d(-999999999, -999999999, 0)
            OnArc = False
        End If

        LegLin = ""
        ' The opening template describes the point of beginning at vertex 0: its description is
        ' looked up within the DesRad radius and set to the DesCas case, and its coordinates use
        ' CrdMsk, spelled out in words when WrdCrd is set.
        CurLin = CStr(VarDic("BegTpl"))
        Dim PrvEdt As Point3d
        PrvEdt = PrcPln.GetPoint3dAt(0)
        If InStr(CurLin, "[PntDesc]", CompareMethod.Binary) > 0 Then
            Dim DesDef As String = ""
            DesDef = GetPointDes(PrvEdt.Y, PrvEdt.X, CDbl(VarDic("DesRad")))
            CurLin = CurLin.Replace("[PntDesc]", ToCase(DesDef, CType(VarDic("DesCas"), CaseMethod)))
        End If
        CurLin = CurLin.Replace("[PntNorth]", SpecFormat(PrvEdt.Y, CrdMsk, CBool(VarDic("WrdCrd"))))
        CurLin = CurLin.Replace("[PntEast]", SpecFormat(PrvEdt.X, CrdMsk, CBool(VarDic("WrdCrd"))))

        Dim AliSta As Double
        Dim AliOff As Double
        ' Alignment tokens are filled only when an alignment is selected and StationOffset can
        ' place the point; if StationOffset returns False the template is left as it is.
        If AliLst.SelectedIndex > -1 AndAlso _
           Alignments.StationOffset(Alignments.GetObjectId(AliLst.Text), PrvEdt.Y, PrvEdt.X, AliSta, AliOff) Then

            ' The IIf yields False only when a positive tolerance is set and the offset exceeds
            ' it; a tolerance of zero accepts any offset.
            If CBool(IIf(CDbl(TolVal.Value) > 0 AndAlso _
                         Math.Abs(AliOff) > CDbl(TolVal.Value), _
                         False, _
                         True)) Then

                ' When the list text holds a pipe, the name starts two characters after it, so "A1
                ' | Main St" gives "Main St".
                CurLin = CurLin.Replace("[AliName]", _
                               CStr(IIf(AliLst.Text.Contains("|"), AliLst.Text.Substring(AliLst.Text.IndexOf("|") + 2), AliLst.Text)))

                CurLin = CurLin.Replace("[AliSide]", _
                                 CStr(IIf(AliOff < 0, "left", "right")))

                CurLin = CurLin.Replace("[AliStation]", _
                                 AliSta.ToString(MapDefault.AliStaFmt))

                CurLin = CurLin.Replace("[AliOffset]", _
                                 Format(AliOff, DisMsk))

                ' The braces only mark the optional alignment phrase, so once its tokens are
                ' filled they are removed and the phrase is kept.
                CurLin = CurLin.Replace("{", "").Replace("}", "")

            Else
                ' Too far from the alignment: the braced phrase is handed to Extract with the
                ' brace delimiters instead of being filled.
                If CurLin.Contains("{") AndAlso CurLin.Contains("}") Then _
                    CurLin = DotNetSupp.GenStrings.Extract(CurLin, "{", "}")
            End If

        End If

        LegLin = LegLin & CurLin
        PrvPnt = PrvEdt

        ' The raw record list starts with the point of beginning as point 1; CumDst and the
        ' traverse point CurPnt start there too, and PobPnt keeps that start for the closure
        ' check.
        If PriBnd Then
            PriStr = "SP,PN1,N " & Format(PrvEdt.Y, "0.0000") & ",E " & Format(PrvEdt.X, "0.0000") & ",EL0,--POB"
            CumDst = 0
            PobPnt = PrvEdt
            CurPnt = PobPnt
        End If

        ' The segment numbered SegNum runs from vertex SegNum-1 to vertex SegNum, and its shape
        ' comes from the bulge stored at its start vertex.
        For SegNum As Integer = 1 To VerTot - 1
            CurBlg = PrcPln.GetBulgeAt(SegNum - 1)

            ' On the final pass of a closed polyline the end vertex index equals the vertex count,
            ' so vertex 0 is used instead of reading past the end.
            If PrcPln.Closed And SegNum = VerTot - 1 Then
                NxtPnt = PrvEdt
            Else
                NxtPnt = PrcPln.GetPoint3dAt(SegNum)
            End If

            ' A zero bulge is a straight leg; its bearing and distance are computed from the two
            ' endpoints and written in several formats.
            If CurBlg = 0 Then
                CurLin = CStr(VarDic("LinSeg"))

                CurLin = CurLin.Replace("[NorAzi]", SpecDmsAng(Azimuth(PrvPnt, NxtPnt), CType(VarDic("PrcAng"), Integer)))
                CurLin = CurLin.Replace("[SouAzi]", SpecDmsAng(AzimuthSouth(Azimuth(PrvPnt, NxtPnt)), CType(VarDic("PrcAng"), Integer)))
                CurLin = CurLin.Replace("[Bearing]", SpecBearing(Azimuth(PrvPnt, NxtPnt), CType(VarDic("PrcAng"), Integer)))
                CurLin = CurLin.Replace("[CallNum]", Format(SegNum, "0"))
                CurLin = CurLin.Replace("[CardMaj]", Cardinal(Azimuth(PrvPnt, NxtPnt), False))
                CurLin = CurLin.Replace("[CardMin]", Cardinal(Azimuth(PrvPnt, NxtPnt), True))
                CurLin = CurLin.Replace("[Distance]", SpecFormat(Distance(PrvPnt, NxtPnt, False), DisMsk, CBool(VarDic("WrdDis"))))
                CurLin = CurLin.Replace("[DistanceW]", SpecFormat(Distance(PrvPnt, NxtPnt, False), DisMsk, True))
                ' 3.280839895013123 is feet per metre: the F token multiplies by it and the M
                ' token divides by it.
                CurLin = CurLin.Replace("[DistanceF]", SpecFormat(Distance(PrvPnt, NxtPnt, False) * 3.280839895013123, DisMsk, CBool(VarDic("WrdDis"))))
                CurLin = CurLin.Replace("[DistanceM]", SpecFormat(Distance(PrvPnt, NxtPnt, False) / 3.280839895013123, DisMsk, CBool(VarDic("WrdDis"))))

                ' Finds described points lying on this leg so the text can name what the line
                ' passes through, ordered by their distance from the leg's start.
                If CurLin.Contains("[PassPnts]") Then
                    Dim CurPass As String = ""
                    Dim FmtStr As String = CStr(VarDic("PasStr"))
                    Dim SegAzi As Double = Azimuth(PrvPnt, NxtPnt)
                    Dim SegDis As Double = Distance(PrvPnt, NxtPnt, False)
                    Dim TstPnt As Point3d
                    Dim PasDic As New SortedDictionary(Of Double, String)
                    Dim SegDis2 As Double

                    For PntOrd As Integer = 0 To DesCol.Count - 1
                        TstPnt = New Point3d(DesCol.Item(PntOrd).LocEas, DesCol.Item(PntOrd).LocNor, 0)
                        Dim TstAzi As Double = Azimuth(PrvPnt, TstPnt)
                        SegDis2 = Distance(PrvPnt, TstPnt, False)
                        ' A point counts as on the leg when its azimuth from the start matches the
                        ' leg's within 1E-8 and it lies short of the end; points behind the start
                        ' or past the end are left out.
                        If FuzzEqual(TstAzi, SegAzi, 0.00000001) Then
                            If SegDis2 < SegDis Then
                                ' SortedDictionary keys must be unique, so two points at the same
                                ' distance are split by adding 1E-8 until a free key is found;
                                ' this also keeps them in order along the leg.
                                Do Until Not PasDic.ContainsKey(SegDis2)
                                    SegDis2 = SegDis2 + 0.00000001
                                Loop
                                PasDic.Add(SegDis2, DesCol.Item(PntOrd).DesStr)
                            End If
                        End If
                    Next

                    ' PasStr must contain " a ": the part before it opens the phrase, and the part
                    ' from " a " on, without its closing parenthesis, is the per-point pattern
                    ' filled with {Distance} and {PntDesc}.
                    Dim DisPos As Integer = FmtStr.IndexOf(" a ")
                    Dim TmpBeg As String = FmtStr.Substring(0, DisPos).Trim
                    Dim TmpEnd As String = FmtStr.Substring(DisPos).Trim.Replace(")", "")

                    If PasDic.Count > 0 Then
                        CurPass = TmpBeg
                        Dim FmtDes As String
                        Dim Cnt As Integer = 0

                        For Each DesRec As KeyValuePair(Of Double, String) In PasDic
                            FmtDes = TmpEnd
                            FmtDes = FmtDes.Replace("{Distance}", SpecFormat(DesRec.Key, DisMsk, CBool(VarDic("WrdDis"))))
                            FmtDes = FmtDes.Replace("{PntDesc}", DesRec.Value)
                            CurPass &= " " & FmtDes
                            ' Commas go after every entry but the last; with three points the
                            ' first two get one each.
                            If PasDic.Count > 1 And Cnt < PasDic.Count - 1 Then CurPass &= ","
                            Cnt += 1
                        Next

                        ' With no points on the leg CurPass stays empty, so the token is removed
                        ' from the text.
                        If FmtStr.EndsWith(")") Then CurPass &= ")"
                    End If

                    CurLin = CurLin.Replace("[PassPnts]", CurPass)
                End If

                If PriBnd Then
                    Dim SegBrg As String
                    Dim SegDis As String
                    ' One TR record per leg runs from point SegNum to point SegNum+1 with its
                    ' bearing and horizontal distance, so point numbers follow the order of the
                    ' legs.
                    SegBrg = FmtBearing(Azimuth(PrvPnt, NxtPnt), 0, 1)
                    SegDis = Format(Distance(PrvPnt, NxtPnt, False), DisMsk)
                    Dim RimCmd As String
                    RimCmd = ("TR,OP" & Format(SegNum, "0") & ",FP" & Format(SegNum + 1, "0") & ",BR" & SegBrg & ",VA0,HD" & SegDis & ",--Line Call")
                    PriStr = PriStr & ControlChars.NewLine & RimCmd

                    BrgStr = FmtBearing(Azimuth(PrvPnt, NxtPnt), 0, 0)
                    SegDis = Format(Distance(PrvPnt, NxtPnt, False), DisMsk)
                    ' The distance is formatted with DisMsk and parsed back, so the traverse steps
                    ' by the rounded figure that appears in the record.
                    SegTok = ToDouble(SegDis)
                    CumDst = CumDst + SegTok

                    CurPnt = PntPolar(CurPnt, Brg2Az(BrgStr), SegTok, Double.MinValue)
                End If

                ' After a line there is no previous arc, so the next curve is tested against this
                ' line instead.
                DstRef = 0
                OnArc = False

            Else
                ' A nonzero bulge makes this leg an arc; ExtCurveX derives its center, PI, chord
                ' and lengths from the endpoints and bulge and is disposed when the leg is done.
                Using CrvPnt As New ExtCurveX(PrvPnt, NxtPnt, CurBlg)
                    Dim PntChk As Boolean = CBool(VarDic("PoiChk"))                                          'Check for point on curve.
                    Dim TanTol As Double = CDbl(VarDic("TanTol") / 3600.0)                                            'Get the tangent/non-tangent tolerance, converted from seconds to degrees.
                    ' With no preceding segment the tangent template is used, but the word
                    ' "tangent" is replaced by a bold marker so the reader can see tangency was
                    ' never checked.
                    If PriPnt.Y = -999999999 And PriPnt.X = -999999999 Then
                        CurLin = CStr(VarDic("CrvTan").Replace("tangent", "<b>???????</b>"))
                    Else
                        Dim CurTan As Boolean = False
                        ' Two arcs meeting at a point are tangent when both centers lie on one
                        ' radial line through it; this accepts 0, 180 or 360 degrees within
                        ' TanTol.
                        If OnArc Then
                            Dim DifVal As Double = Math.Abs(AngleInt(PrvPnt, RetPnt, CrvPnt.CenPnt))
                            For OrtVal As Double = 0 To 360 Step 180
                                If FuzzEqual(DifVal, OrtVal, TanTol) Then CurTan = True
                            Next
                        Else
                            ' After a line, when PoiChk is on, the arc is tangent if its PI lies
                            ' straight ahead on the incoming line (180 degrees within TanTol).
                            If PntChk Then
                                If FuzzEqual(Math.Abs(AngleInt(PrvPnt, PriPnt, CrvPnt.IntPnt)), 180, TanTol) Then CurTan = True
                            End If
                            If Not CurTan = True Then
                                ' Otherwise a result of 90 or 270 degrees within TanTol means the
                                ' radius to the center is square to the incoming line, which also
                                ' makes the arc tangent.
                                Dim RotVal As Double = Math.Abs(AngleInt(PrvPnt, PriPnt, CrvPnt.CenPnt))
                                If FuzzEqual(RotVal, 90, TanTol) Then CurTan = True
                                If FuzzEqual(RotVal, 270, TanTol) Then CurTan = True
                            End If
                        End If

                        ' A tangent arc whose bulge sign differs from the previous DstRef gets the
                        ' reverse template; a tangent arc after an arc of matching sign is
                        ' compound; any other tangent arc gets the plain tangent one, and a failed
                        ' test gives non-tangent.
                        If CurTan Then
                            If Not SignCompare(CurBlg, DstRef) Then
                                CurLin = CStr(VarDic("CrvRev"))
                            ElseIf OnArc AndAlso CurTan <> False Then
                                CurLin = CStr(VarDic("CrvCom"))
                            Else
                                CurLin = CStr(VarDic("CrvTan"))
                            End If
                        Else
                            CurLin = CStr(VarDic("CrvNon"))
                        End If
                    End If

                    CurLin = CurLin.Replace("[CallNum]", Format(SegNum, "0"))
                    CurLin = CurLin.Replace("[CardMaj]", Cardinal(CrvPnt.ChdAzi, False))
                    CurLin = CurLin.Replace("[CardMin]", Cardinal(CrvPnt.ChdAzi, True))
                    CurLin = CurLin.Replace("[CenNorth]", SpecFormat(CrvPnt.CenPnt.Y, CrdMsk, CBool(VarDic("WrdCrd"))))
                    CurLin = CurLin.Replace("[CenEast]", SpecFormat(CrvPnt.CenPnt.X, CrdMsk, CBool(VarDic("WrdCrd"))))
                    CurLin = CurLin.Replace("[IntNorth]", SpecFormat(CrvPnt.IntPnt.Y, CrdMsk, CBool(VarDic("WrdCrd"))))
                    CurLin = CurLin.Replace("[IntEast]", SpecFormat(CrvPnt.IntPnt.X, CrdMsk, CBool(VarDic("WrdCrd"))))

                    CurLin = CurLin.Replace("[ArcLength]", SpecFormat(CrvPnt.ArcLen, DisMsk, CBool(VarDic("WrdDis"))))
                    CurLin = CurLin.Replace("[ArcLengthF]", SpecFormat(CrvPnt.ArcLen * 3.280839895013123, DisMsk, CBool(VarDic("WrdDis"))))
                    CurLin = CurLin.Replace("[ArcLengthM]", SpecFormat(CrvPnt.ArcLen / 3.280839895013123, DisMsk, CBool(VarDic("WrdDis"))))
                    CurLin = CurLin.Replace("[ArcLengthW]", SpecFormat(CrvPnt.ArcLen, DisMsk, True))

                    CurLin = CurLin.Replace("[BrgBegInt]", SpecBearing(Azimuth(CrvPnt.BegPnt, CrvPnt.IntPnt), CType(VarDic("PrcAng"), Integer)))
                    CurLin = CurLin.Replace("[BrgIntEnd]", SpecBearing(Azimuth(CrvPnt.IntPnt, CrvPnt.EndPnt), CType(VarDic("PrcAng"), Integer)))
                    CurLin = CurLin.Replace("[BrgCenBeg]", SpecBearing(Azimuth(CrvPnt.CenPnt, PrvPnt), CType(VarDic("PrcAng"), Integer)))
                    CurLin = CurLin.Replace("[BrgBegCen]", SpecBearing(Azimuth(PrvPnt, CrvPnt.CenPnt), CType(VarDic("PrcAng"), Integer)))
                    CurLin = CurLin.Replace("[BrgCenEnd]", SpecBearing(Azimuth(CrvPnt.CenPnt, NxtPnt), CType(VarDic("PrcAng"), Integer)))

                    CurLin = CurLin.Replace("[ChordBrg]", SpecBearing(CrvPnt.ChdAzi, CType(VarDic("PrcAng"), Integer)))
                    CurLin = CurLin.Replace("[ChordDis]", SpecFormat(CrvPnt.ChdDis, DisMsk, CBool(VarDic("WrdDis"))))
                    CurLin = CurLin.Replace("[ChordDisF]", SpecFormat(CrvPnt.ChdDis * 3.280839895013123, DisMsk, CBool(VarDic("WrdDis"))))
                    CurLin = CurLin.Replace("[ChordDisM]", SpecFormat(CrvPnt.ChdDis / 3.280839895013123, DisMsk, CBool(VarDic("WrdDis"))))
                    CurLin = CurLin.Replace("[ChordNor]", SpecDmsAng(CrvPnt.ChdAzi, CType(VarDic("PrcAng"), Integer)))
                    CurLin = CurLin.Replace("[ChordSou]", SpecDmsAng(AzimuthSouth(CrvPnt.ChdAzi), CType(VarDic("PrcAng"), Integer)))

                    CurLin = CurLin.Replace("[ConcDir]", SpecBearing(Azimuth(CrvPnt.ArcMid, CrvPnt.CenPnt), CType(VarDic("PrcAng"), Integer)))
                    CurLin = CurLin.Replace("[ConcCardMaj]", Cardinal(Azimuth(CrvPnt.ArcMid, CrvPnt.CenPnt), False))
                    CurLin = CurLin.Replace("[ConcCardMin]", Cardinal(Azimuth(CrvPnt.ArcMid, CrvPnt.CenPnt), True))
                    CurLin = CurLin.Replace("[External]", SpecFormat(CrvPnt.ExtDis, DisMsk, CBool(VarDic("WrdDis"))))
                    CurLin = CurLin.Replace("[IntAngle]", SpecDmsAng(Rad2Deg(CrvPnt.IntAng), CType(VarDic("PrcAng"), Integer)))
                    CurLin = CurLin.Replace("[MidOrd]", SpecFormat(CrvPnt.MidOrd, DisMsk, CBool(VarDic("WrdDis"))))
                    CurLin = CurLin.Replace("[NorBegCen]", SpecDmsAng(Azimuth(PrvPnt, CrvPnt.CenPnt), CType(VarDic("PrcAng"), Integer)))
                    CurLin = CurLin.Replace("[NorCenEnd]", SpecDmsAng(Azimuth(CrvPnt.CenPnt, NxtPnt), CType(VarDic("PrcAng"), Integer)))

                    CurLin = CurLin.Replace("[Radius]", SpecFormat(CrvPnt.Radius, DisMsk, CBool(VarDic("WrdDis"))))
                    CurLin = CurLin.Replace("[RadiusF]", SpecFormat(CrvPnt.Radius * 3.280839895013123, DisMsk, CBool(VarDic("WrdDis"))))
                    CurLin = CurLin.Replace("[RadiusM]", SpecFormat(CrvPnt.Radius / 3.280839895013123, DisMsk, CBool(VarDic("WrdDis"))))
                    CurLin = CurLin.Replace("[RadiusW]", SpecFormat(CrvPnt.Radius, DisMsk, True))

                    ' The same sign test as the template choice fills [RevNon], so a custom
                    ' template can say "reverse" without needing the CrvRev template.
                    CurLin = CurLin.Replace("[RevNon]", CStr(IIf(SignCompare(CurBlg, DstRef), "", "reverse")))
                    CurLin = CurLin.Replace("[SouBegCen]", SpecDmsAng(AzimuthSouth(Azimuth(PrvPnt, CrvPnt.CenPnt)), CType(VarDic("PrcAng"), Integer)))
                    CurLin = CurLin.Replace("[SouCenEnd]", SpecDmsAng(AzimuthSouth(Azimuth(CrvPnt.CenPnt, NxtPnt)), CType(VarDic("PrcAng"), Integer)))

                    CurLin = CurLin.Replace("[Tangent]", SpecFormat(CrvPnt.TanLen, DisMsk, CBool(VarDic("WrdDis"))))
                    ' A negative bulge means the arc runs clockwise, so it turns right; a positive
                    ' one turns left.
                    CurLin = CurLin.Replace("[TurningLR]", CStr(IIf(CurBlg < 0, "right", "left")))

                    If PriBnd Then
                        Dim SegBrg As String
                        Dim SegDis As String
                        SegBrg = FmtBearing(Azimuth(PrvPnt, NxtPnt), 0, 1)
                        SegDis = Format(Distance(PrvPnt, NxtPnt, False), DisMsk)
                        Dim RimCmd As String
                        ' Arcs go into the raw records and the traverse as their chord, so the
                        ' closure is computed along chords.
                        RimCmd = ("TR,OP" & Format(SegNum, "0") & ",FP" & Format(SegNum + 1, "0") & ",BR" & SegBrg & ",VA0,HD" & SegDis & ",--Chord Call")
                        PriStr = PriStr & ControlChars.NewLine & RimCmd
                        BrgStr = FmtBearing(Azimuth(PrvPnt, NxtPnt), 0, 0)
                        SegDis = Format(Distance(PrvPnt, NxtPnt, False), DisMsk)
                        SegTok = ToDouble(SegDis)
                        CumDst = CumDst + ToDouble(SegDis)
                        CurPnt = PntPolar(CurPnt, Brg2Az(BrgStr), SegTok, Double.MinValue)
                    End If

                    ' This arc becomes the reference for the next segment, whose tangency and
                    ' reverse tests compare with its center and bulge.
                    RetPnt = CrvPnt.CenPnt
                    DstRef = CurBlg
                    OnArc = True

                End Using
            End If

            ' Moves the window one leg forward: the start of this leg becomes the previous start
            ' and its end becomes the next start.
            PriPnt = PrvPnt
            PrvPnt = NxtPnt

            ' The closing leg returns to the point of beginning, so instead of end coordinates it
            ' receives the EndStr wording, provided EndStr holds a usable value.
            If SegNum = VerTot - 1 And PrcPln.Closed Then
                If GenStrings.IsValid(VarDic("EndStr").ToString) Then
                    If InStr(CurLin, "[PntDesc]", CompareMethod.Binary) > 0 Then
                        CurLin = CurLin.Replace("[PntDesc]", CStr(VarDic("EndStr")))
                        ' When EndStr stands in for the point description, "to a" is shortened to
                        ' "to".
                        CurLin = CurLin.Replace("to a", "to")
                    ElseIf CurLin.EndsWith(";") Then
                        ' A trailing semicolon is replaced by EndStr; " to " is added only when
                        ' EndStr does not already begin with "to" in any case.
                        If VarDic("EndStr").ToUpper.Trim.StartsWith("TO") Then
                            CurLin = Mid(CurLin, 1, Len(CurLin) - 1) & " " & VarDic("EndStr")
                        Else
                            CurLin = Mid(CurLin, 1, Len(CurLin) - 1) & " to " & VarDic("EndStr")
                        End If
                    Else
                        CurLin = CurLin & " to " & VarDic("EndStr")
                    End If
                    ' With an alignment chosen, anything after the first occurrence of EndStr is
                    ' cut off, so the alignment phrase is not written for the closing leg.
                    If AliLst.SelectedIndex > -1 Then
                        Dim EndPos As Integer = CurLin.IndexOf(VarDic("EndStr"))
                        If EndPos > 0 Then
                            EndPos += VarDic("EndStr").Length
                            CurLin = CurLin.Substring(0, EndPos)
                        End If

                    End If
                End If
            Else
                ' Every other leg ends at a vertex whose coordinates, description and alignment
                ' station and offset are written the same way as for the point of beginning.
                Dim NxtEdt As Point3d
                NxtEdt = PrcPln.GetPoint3dAt(SegNum)
                CurLin = CurLin.Replace("[PntNorth]", SpecFormat(NxtEdt.Y, CrdMsk, CBool(VarDic("WrdCrd"))))
                CurLin = CurLin.Replace("[PntEast]", SpecFormat(NxtEdt.X, CrdMsk, CBool(VarDic("WrdCrd"))))

                If InStr(CurLin, "[PntDesc]", CompareMethod.Binary) > 0 Then
                    Dim NxtDes As String = GetPointDes(NxtEdt.Y, NxtEdt.X, CDbl(VarDic("DesRad")))
                    CurLin = CurLin.Replace("[PntDesc]", ToCase(NxtDes, CType(VarDic("DesCas"), CaseMethod)))
                End If

                Dim NxtSta As Double
                Dim NxtOff As Double
                If AliLst.SelectedIndex > -1 Then

                    If Alignments.StationOffset(Alignments.GetObjectId(AliLst.Text), _
                                                NxtEdt.Y, _
                                                NxtEdt.X, _
                                                NxtSta, _
                                                NxtOff) Then

                        If CBool(IIf(CDbl(TolVal.Value) > 0 AndAlso _
                                     Math.Abs(NxtOff) > CDbl(TolVal.Value), _
                                     False, _
                                     True)) Then

                            CurLin = CurLin.Replace("[AliName]", _
                                          CStr(IIf(AliLst.Text.Contains("|"), AliLst.Text.Substring(AliLst.Text.IndexOf("|") + 2), AliLst.Text)))

                            CurLin = CurLin.Replace("[AliSide]", _
                                             CStr(IIf(NxtOff < 0, "left", "right")))

                            CurLin = CurLin.Replace("[AliStation]", _
                                             Format(NxtSta, MapDefault.AliStaFmt))

                            CurLin = CurLin.Replace("[AliOffset]", _
                                             Format(NxtOff, DisMsk))

                            CurLin = CurLin.Replace("{", "").Replace("}", "")

                        Else
                            'Dump it.
                            If CurLin.Contains("{") AndAlso CurLin.Contains("}") Then _
                                CurLin = DotNetSupp.GenStrings.Extract(CurLin, "{", "}")

                        End If
                    End If
                End If
            End If

            ' LinBrk sets how many "<br>" breaks go before each leg; zero or less joins the legs
            ' with a single space.
            If VarDic("LinBrk") > 0 Then
                For CycLao As Short = 1 To CShort(VarDic("LinBrk"))
                    LegLin = LegLin & "<br>"
                Next
                LegLin = LegLin & CurLin
            Else
                LegLin = LegLin & " " & CurLin
            End If

        Next

        If PriBnd Then
            ' RawOpt 1 copies the records to the clipboard, 2 writes them to a file, and any other
            ' value keeps them only for the closure report.
            Select Case VarDic("RawOpt")
                Case 1
                    PriStr = PriStr & ControlChars.NewLine
                    My.Computer.Clipboard.SetText(PriStr)
                Case 2
                    Dim DesAdr As String
                    ' The file sits beside the drawing with the .RW5 extension and overwrites any
                    ' earlier file of that name, using the system default encoding.
                    DesAdr = System.IO.Path.ChangeExtension(DwgFull(ActEdt()), ".RW5")
                    'Write the output file
                    Using DWGWRT As New StreamWriter(DesAdr, False, System.Text.Encoding.Default)
                        DWGWRT.WriteLine(PriStr)
                        DWGWRT.Close()
                    End Using
            End Select

            ' The misclosure is the gap between the traverse end, reached by adding every rounded
            ' bearing and distance, and the point of beginning.
            If PrcClo Then
                Dim ErrVls As New List(Of String)
                ' ClosureFill receives its values in this order: northing error, easting error,
                ' misclosure direction, misclosure distance, total length and precision ratio.
                ErrVls.Add(Math.Abs(CurPnt.Y - PobPnt.Y).ToString("0.000000"))
                ErrVls.Add(Math.Abs(CurPnt.X - PobPnt.X).ToString("0.000000"))
                ErrVls.Add(FmtDmsAng(Azimuth(CurPnt, PobPnt), CType(VarDic("PrcAng"), Integer)))

                Dim CloLin As Double = Distance(CurPnt, PobPnt, False)                                                          'Get the closure distance.
                ErrVls.Add(CloLin.ToString("0.000000"))

                ErrVls.Add(CumDst.ToString("0.000"))                               'Add the cumulative distance.

                Dim Closure As String = "1/Infinity"                                                                                'Default to Infinity.
                If CloLin > 0 Then                                                                                                  'If the closure distance is greater than zero,
                    Dim CloVal As Double = CumDst / CloLin                                                              'Calculate the closure,
                    ' The ratio is the total length over the gap: 1500 over 0.05 gives "1/30000";
                    ' anything above a million is capped, and a gap of zero keeps "1/Infinity".
                    If CloVal > 1000000 Then                                                                                        'If that value > one million,
                        Closure = "1/1000000+"                                                                                      'Set it to one million plus.
                    Else
                        Closure = "1/" & CloVal.ToString("0")                                                                       'Else add it to the list.
                    End If
                End If

                ErrVls.Add(Closure)
                ClosureFill(ErrVls)                                                                                                 'Call the closure fill subroutine.
                CloLyo.ResumeLayout()
            End If
        End If

        ' Parcel name and description can appear in any template, so they are replaced once across
        ' the joined text.
        LegLin = LegLin.Replace("[ParName]", ParNam)                                          'Put the parcel name in the replaceable parameter.
        LegLin = LegLin.Replace("[ParDesc]", ParDes)                                          'Put the parcel description in the replaceable parameter.
        LegLin = LegLin.Replace("&nbsp;", " ")                                                                              'Replace the html whitespace with straight space.
        ' A single pass halves each run of spaces, so four spaces become two.
        LegLin = LegLin.Replace("  ", " ")                                                                                  'Replace double spaces with single spaces.
        CharList(LegLin, True)
        ' The case setting is applied to the whole text only when DesCas is positive.
        If VarDic("DesCas") > 0 Then LegLin = ToCase(LegLin, CType(VarDic("DesCas"), CaseMethod))          'Adjust the case as needed.
        CharList(LegLin, True)
        CloLyo.Enabled = PrcClo
        ' DoEvents lets the form process pending messages, such as the layout and enabled-state
        ' changes above, before the text is returned.
        DoEvents()

        Return LegLin                                                                                                               'Return the final converted string.

    End Function 'End the function that creates the parcel edge string.

End Class
