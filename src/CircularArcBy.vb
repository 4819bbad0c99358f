' Builds CircularArc3d objects from surveying-style inputs: a center and two ends, a chord with a
' bulge or tangent, or a start point and back point with two of delta, chord, radius, length and
' tangent. The start-and-back-point builders turn their inputs into a radius and a sweep in
' degrees. They hand these to CalcCommon, which places the center beside the start and returns
' start, middle and end for the three-point CircularArc3d constructor. The chord builders instead
' place the third point at the middle ordinate from the chord midpoint. ChordBulge and
' ChordTangent return Nothing when they cannot form an arc.
Imports Teigha.Geometry
Imports Teigha.DatabaseServices
Imports DotNetSupp

Public Module CircularArcBy

    Public Function CenterEnds(ByVal BegPnt As Point3d, ByVal CenPnt As Point3d, ByVal EndPnt As Point3d) As CircularArc3d

        ' The two end distances are averaged, so ends that are not quite equidistant from CenPnt
        ' still give one radius. The third point lies on the ray from the center through the chord
        ' midpoint, so the arc bulges away from the center.
        Dim RadLst As New List(Of Double)
        RadLst.Add(CenPnt.Distance(BegPnt, False))
        RadLst.Add(CenPnt.Distance(EndPnt, False))

        Dim MidPnt = SupExtPoint3d.HalfWayTo(BegPnt, EndPnt)
        Dim CirPnt = CenPnt.PntPolar(CenPnt.Azimuth(MidPnt), GenDouble.Average(RadLst), Double.MinValue)

        Return New CircularArc3d(BegPnt, CirPnt, EndPnt)

    End Function

    Public Function BulgeChord(ByVal BegPnt As Point3d, ByVal BakPnt As Point3d, ByVal BulFac As Double, ByVal ChdDis As Double, ByVal TrnDir As ExtCircularArc.TurnDirection) As CircularArc3d

        ' Bulge is the tangent of a quarter of the sweep, so the sweep is 4·atan|bulge| and the
        ' radius is half the chord over sin(half sweep). Bulge 1 gives 180 degrees and a radius of
        ' half the chord. TrnDir alone picks the side.
        Dim ArcAng As Double = GenConvert.Rad2Deg(Math.Atan(Math.Abs(BulFac)) * 4)
        Dim RadVal As Double = Math.Abs((ChdDis / 2) / Math.Sin(Math.Atan(Math.Abs(BulFac)) * 2))
        Dim TmpPnt = CalcCommon(BegPnt, BakPnt, ArcAng, RadVal, TrnDir)

        Return New CircularArc3d(TmpPnt(0), TmpPnt(1), TmpPnt(2))

    End Function
    Public Function ChordBulge(ByVal ChdBeg As Point3d, ByVal ChdEnd As Point3d, ByVal BulFac As Double, ByVal ArcDir As ExtCircularArc.ArcDirection) As CircularArc3d

        ' A zero bulge is a straight segment, so Nothing is returned.
        If Not BulFac = 0 Then

            Dim ChdDir As Double = ChdBeg.Azimuth(ChdEnd)
            Dim ChdLen As Double = ChdBeg.Distance(ChdEnd, False)
            Dim ChdMPt As Point3d = SupExtPoint3d.HalfWayTo(ChdBeg, ChdEnd)
            Dim ArcAng = Math.Atan(Math.Abs(BulFac)) * 4
            ' EtnDis is the middle ordinate, R·(1 − cos(Δ/2)), with R taken from the chord: bulge
            ' 1 on a 10-unit chord gives 180 degrees, radius 5 and an offset of 5.
            Dim EtnDis = ((ChdLen / (2 * Math.Sin(ArcAng / 2))) * (1 - Math.Cos(ArcAng / 2)))
            Dim IntPnt As Point3d = Nothing

            ' The offset runs square to the chord, +90 for CounterClockWise and +270 for
            ' ClockWise; the sign of BulFac plays no part.
            If ArcDir = ExtCircularArc.ArcDirection.CounterClockWise Then
                IntPnt = ChdMPt.PntPolar(ChdBeg.Azimuth(ChdEnd) + 90, EtnDis, Double.MinValue)
            ElseIf ArcDir = ExtCircularArc.ArcDirection.ClockWise Then
                IntPnt = ChdMPt.PntPolar(ChdBeg.Azimuth(ChdEnd) + 270, EtnDis, Double.MinValue)
            End If

            Return New CircularArc3d(ChdBeg, IntPnt, ChdEnd)

        Else

            Return Nothing

        End If

    End Function
    Public Function ChordDelta(ByVal BegPnt As Point3d, ByVal BakPnt As Point3d, ByVal ChdDis As Double, ByVal IntAng As Double, ByVal TrnDir As ExtCircularArc.TurnDirection) As CircularArc3d

        ' A 10-unit chord with a 60-degree delta gives 10 / (2·sin 30°) = 10.
        Dim RadVal As Double = ChdDis / (2 * Math.Sin(GenMath.Deg2Rad(IntAng) / 2))
        Dim TmpPnt = CalcCommon(BegPnt, BakPnt, IntAng, RadVal, TrnDir)

        Return New CircularArc3d(TmpPnt(0), TmpPnt(1), TmpPnt(2))

    End Function
    Public Function ChordRadius(ByVal BegPnt As Point3d, ByVal BakPnt As Point3d, ByVal ChdDis As Double, ByVal RadVal As Double, ByVal TrnDir As ExtCircularArc.TurnDirection) As CircularArc3d

        Dim Deg90Rat As Double = IIf(TrnDir = ExtCircularArc.TurnDirection.Right, 90.0, 270.0)
        ' SinInv: Arc ratio is Chord ratio

        Dim ArcSin As Double = GenDouble.DivideBy(((2 * RadVal * GenMath.ArcSin(ChdDis / (2 * RadVal)))), RadVal)
        ' ArcSin is arc length over radius, which reduces to 2·asin(chord / 2R) radians: chord 10
        ' on radius 10 gives 2·asin 0.5, or 60 degrees. A chord longer than the diameter puts the
        ' arcsine out of range.
        Dim ArcAng As Double = GenDouble.ToDegrees(ArcSin)
        Dim TmpPnt = CalcCommon(BegPnt, BakPnt, ArcAng, RadVal, TrnDir)

        Return New CircularArc3d(TmpPnt(0), TmpPnt(1), TmpPnt(2))

    End Function
    Public Function ChordTangent(ByVal ChdBeg As Point3d, ByVal ChdEnd As Point3d, ByVal TanPnt As Point3d, ByVal BegEnd As String) As CircularArc3d

        Dim ChdDir As Double = ChdBeg.Azimuth(ChdEnd)
        Dim ChdLen As Double = ChdBeg.Distance(ChdEnd, False)
        Dim ChdMPt As Point3d = SupExtPoint3d.HalfWayTo(ChdBeg, ChdEnd)
        ' Bak_Pt is one unit off the chord midpoint along the perpendicular, so ChdMPt to Bak_Pt
        ' is the perpendicular bisector, where both end tangents of an arc on this chord meet.
        Dim Bak_Pt As Point3d = ChdMPt.PntPolar(ChdDir + 90, 1, Double.MinValue)
        ' "B" takes the tangent through the chord start; any other value takes the chord end.
        Dim TrnBeg As Point3d = IIf(BegEnd = "B", ChdBeg, ChdEnd)
        Dim IntPnt As Point3d

        ' A result of zero or less means the bisector and tangent line did not meet, and Nothing
        ' is returned.
        If ChdMPt.PntIntDirDir(Bak_Pt, TanPnt, TrnBeg, IntPnt) > 0 Then

            Dim ArcAng As Double = SupExtMath.Angle3P(IntPnt, ChdBeg, ChdEnd, True)
            ' Angles above 180 are brought back by 180 before the middle ordinate is taken from
            ' the chord length.
            ArcAng = IIf(ArcAng > 180, ArcAng - 180, ArcAng)
            Dim ArcRad As Double = GenDouble.ToRadians(ArcAng)
            Dim EtnDis As Double = ((ChdLen / (2 * Math.Sin(ArcRad / 2))) * (1 - Math.Cos(ArcRad / 2)))
            Dim CirPnt As Point3d = ChdMPt.PntPolar(ChdMPt.Azimuth(IntPnt), EtnDis, Double.MinValue)

            Return New CircularArc3d(ChdBeg, CirPnt, ChdEnd)

        Else

            Return Nothing

        End If

    End Function
    Public Function DeltaLength(ByVal BegPnt As Point3d, ByVal BakPnt As Point3d, ByVal IntAng As Double, ByVal ArcLen As Double, ByVal TrnDir As ExtCircularArc.TurnDirection) As CircularArc3d

        ' 10.472 units of arc over 60 degrees gives radius 10.
        Dim RadVal As Double = ArcLen / GenMath.Deg2Rad(IntAng)
        Dim TmpPnt = CalcCommon(BegPnt, BakPnt, IntAng, RadVal, TrnDir)

        Return New CircularArc3d(TmpPnt(0), TmpPnt(1), TmpPnt(2))

    End Function
    Public Function DeltaRadius(ByVal BegPnt As Point3d, ByVal BakPnt As Point3d, ByVal IntAng As Double, ByVal RadVal As Double, ByVal TrnDir As ExtCircularArc.TurnDirection) As CircularArc3d

        Dim TmpPnt = CalcCommon(BegPnt, BakPnt, IntAng, RadVal, TrnDir)

        Return New CircularArc3d(TmpPnt(0), TmpPnt(1), TmpPnt(2))

    End Function
    Public Function DeltaTangent(ByVal BegPnt As Point3d, ByVal BakPnt As Point3d, ByVal IntAng As Double, ByVal TanLen As Double, ByVal TrnDir As ExtCircularArc.TurnDirection) As CircularArc3d

        ' Tangent length is R·tan(Δ/2), so T 10 with Δ 90 gives R 10.
        Dim RadVal As Double = TanLen / ((Math.Sin(GenMath.Deg2Rad(IntAng) / 2) / Math.Cos(GenMath.Deg2Rad(IntAng) / 2)))
        Dim TmpPnt = CalcCommon(BegPnt, BakPnt, IntAng, RadVal, TrnDir)

        Return New CircularArc3d(TmpPnt(0), TmpPnt(1), TmpPnt(2))

    End Function
    Public Function LengthRadius(ByVal BegPnt As Point3d, ByVal BakPnt As Point3d, ByVal ArcLen As Double, ByVal RadVal As Double, ByVal TrnDir As ExtCircularArc.TurnDirection) As CircularArc3d

        ' 15.708 units on radius 10 gives 90 degrees.
        Dim ArcAng As Double = GenConvert.Rad2Deg(ArcLen / RadVal)
        Dim TmpPnt = CalcCommon(BegPnt, BakPnt, ArcAng, RadVal, TrnDir)

        Return New CircularArc3d(TmpPnt(0), TmpPnt(1), TmpPnt(2))

    End Function
    Public Function RadiusTangent(ByVal BegPnt As Point3d, ByVal BakPnt As Point3d, ByVal RadVal As Double, ByVal TanLen As Double, ByVal TrnDir As ExtCircularArc.TurnDirection) As CircularArc3d

        ' T equal to R gives 2·atan 1, or 90 degrees.
        Dim ArcAng As Double = GenConvert.Rad2Deg(2 * Math.Atan(TanLen / RadVal))
        Dim TmpPnt = CalcCommon(BegPnt, BakPnt, ArcAng, RadVal, TrnDir)

        Return New CircularArc3d(TmpPnt(0), TmpPnt(1), TmpPnt(2))

    End Function
    Private Function CalcCommon(ByVal BegPnt As Point3d, ByVal BakPnt As Point3d, ByVal IntAng As Double, ByVal RadVal As Double, ByVal TrnDir As ExtCircularArc.TurnDirection) As List(Of Point3d)

        ' The center, RadPnt, is RadVal from BegPnt square to the back tangent BakPnt→BegPnt: +90
        ' for Right, +270 for Left.
        Dim Deg90Rat As Double = IIf(TrnDir = ExtCircularArc.TurnDirection.Right, 90.0, 270.0)
        Dim RadPnt As Point3d = BegPnt.PntPolar(BakPnt.Azimuth(BegPnt) + Deg90Rat, RadVal, Double.MinValue)
        Dim IntRad As Double = GenDouble.ToRadians(IntAng)
        Dim Rot = RadPnt.Azimuth(BegPnt)

        Dim MidPnt As Point3d
        Dim EndPnt As Point3d

        ' From the center's azimuth to BegPnt, Right adds the sweep in degrees and Left subtracts
        ' it. The midpoint is at half the sweep and the end at the full sweep.
        If TrnDir = ExtCircularArc.TurnDirection.Right Then

            MidPnt = RadPnt.PntPolar(Rot + (IntAng * 0.5), RadVal, Double.MinValue)

            EndPnt = RadPnt.PntPolar(Rot + (IntAng * 1), RadVal, Double.MinValue)

        ElseIf TrnDir = ExtCircularArc.TurnDirection.Left Then

            MidPnt = RadPnt.PntPolar(Rot - (IntAng * 0.5), RadVal, Double.MinValue)

            EndPnt = RadPnt.PntPolar(Rot - (IntAng * 1), RadVal, Double.MinValue)


        End If
        Return New List(Of Point3d) From {BegPnt, MidPnt, EndPnt}

    End Function
End Module
