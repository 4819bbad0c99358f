' Adds measurement and conversion extensions for Teigha CircularArc2d and CircularArc3d, mostly
' curve quantities such as chord, tangent length, external distance, middle ordinate, bulge and
' degree of curve. Most formulas read EndAngle as the arc's sweep in radians, with the start taken
' at zero, and combine it with Radius. Direction checks look at the winding of start, midpoint and
' end. The two enums carry 1 or −1 for clockwise or right and the reverse. Conversions build
' database Arc entities, either flat with a +Z normal or on the arc's own plane.
Imports Teigha.Geometry
Imports Teigha.Colors
Imports Teigha.TD.ApplicationServices
Imports Teigha.DatabaseServices
Imports DotNetSupp

Public Module ExtCircularArc
    ''' <summary>
    ''' ArcDirFromBulge for a zero bulge and TurnFromString for an unmatched string both return 0,
    ''' which matches neither member here.
    ''' </summary>
    Public Enum ArcDirection
        ClockWise = 1
        CounterClockWise = -1
    End Enum
    '---------------------------------
    Public Enum TurnDirection
        Right = 1
        Left = -1
    End Enum
    '---------------------------------
    <System.Runtime.CompilerServices.Extension>
    Public Function ArcLength(ByVal CirArc As CircularArc2d) As Double

        ' Radius 10 over π/2 gives 15.708.
        Return CirArc.Radius * CirArc.EndAngle

    End Function
    '---------------------------------------------------------------------------------------------
    <System.Runtime.CompilerServices.Extension>
    Public Function ArcMidPoint(ByVal CirArc As CircularArc2d) As Point2d

        ' Evaluating at half the sweep gives the point halfway along the arc.
        ArcMidPoint = CirArc.EvaluatePoint(CirArc.EndAngle * 0.5)

    End Function
    <System.Runtime.CompilerServices.Extension>
    Public Function BulgeFactor(ByVal CirArc As CircularArc2d) As Double

        ' The magnitude is tan(sweep/4): a half circle gives 1 and a quarter circle 0.4142.
        Dim Bulg As Double = Math.Tan(CirArc.EndAngle * 0.25)

        If CirArc.Clockwise Then Bulg = GenDouble.Inverted(Bulg)

        Return Bulg

    End Function
    '---------------------------------------------------------------------------------------------
    <System.Runtime.CompilerServices.Extension>
    Public Function ChordAzimuth(ByVal CirArc As CircularArc2d) As Double
        ChordAzimuth = CirArc.StartPoint.To3D.Azimuth(CirArc.EndPoint.To3D)
    End Function
    '---------------------------------------------------------------------------------------------
    <System.Runtime.CompilerServices.Extension>
    Public Function ChordDistance(ByVal CirArc As CircularArc2d) As Double

        ' Chord is 2R·sin(Δ/2): radius 10 over 60 degrees gives 10.
        Return 2 * CirArc.Radius * Math.Sin(CirArc.EndAngle * 0.5)

    End Function
    <System.Runtime.CompilerServices.Extension>
    Public Function Clockwise(ByVal CirArc As CircularArc2d) As Boolean

        ' Direction comes from the winding of start, midpoint and end, as judged by the point
        ' list's Clockwise extension.
        Dim PntLst = New List(Of Point3d)
        PntLst.Add(CirArc.StartPoint.To3D)
        PntLst.Add(CirArc.ArcMidPoint.To3D)
        PntLst.Add(CirArc.EndPoint.To3D)

        Return PntLst.Clockwise

    End Function
    <System.Runtime.CompilerServices.Extension>
    Public Function CurveDirection(ByVal CirArc As CircularArc2d) As Double

        ' The azimuth from the center to the arc midpoint points toward the side the curve bulges
        ' to.
        Dim CntPt2d As Point2d = CirArc.Center
        Dim MidPt2d As Point2d = CirArc.EvaluatePoint(CirArc.EndAngle * 0.5)
        Return CntPt2d.To3D.Azimuth(MidPt2d.To3D)


    End Function
    <System.Runtime.CompilerServices.Extension>
    Public Function ExternalDistance(ByVal CirArc As CircularArc2d) As Double
        Dim EtnDis As Double

        ' External distance is R·(sec(Δ/2) − 1), so radius 10 at 90 degrees gives 4.142. At a half
        ' circle the secant grows without bound, so a sweep within 1e-8 of π returns 0 instead.
        If CirArc.EndAngle.FuzzEqual(Math.PI, 0.00000001) Then
            EtnDis = 0
        Else
            EtnDis = CirArc.Radius * ((1 / Math.Cos(CirArc.EndAngle * 0.5)) - 1)
        End If

        Return EtnDis

    End Function
    <System.Runtime.CompilerServices.Extension>
    Public Function InteriorAngle(ByVal CirArc As CircularArc2d) As Double
        InteriorAngle = CirArc.EndAngle
    End Function
    <System.Runtime.CompilerServices.Extension>
    Public Function MiddleOrdinate(ByVal CirArc As CircularArc2d) As Double

        ' The gap between chord midpoint and arc midpoint: radius 10 at 90 degrees gives 2.929.
        Return CirArc.Radius * (1 - Math.Cos(CirArc.EndAngle * 0.5))

    End Function
    <System.Runtime.CompilerServices.Extension>
    Public Function Offset(ByVal CirArc As Teigha.Geometry.CircularArc2d, ByVal OfsDis As Double) As Teigha.Geometry.CircularArc2d

        ' Center, angles, reference vector and direction are kept and only the radius changes, so
        ' a negative OfsDis moves the arc toward its center.
        Offset = New CircularArc2d(CirArc.Center, CirArc.Radius + OfsDis, CirArc.StartAngle, CirArc.EndAngle, CirArc.ReferenceVector, CirArc.Clockwise)

    End Function
    <System.Runtime.CompilerServices.Extension>
    Public Function TangentLength(ByVal CirArc As CircularArc2d) As Double

        ' |R·tan(Δ/2)|: radius 10 at 90 degrees gives 10.
        Return Math.Abs(Math.Sin(CirArc.EndAngle * 0.5) / Math.Cos(CirArc.EndAngle * 0.5) * CirArc.Radius)

    End Function
    <System.Runtime.CompilerServices.Extension>
    Public Function ToArc(ByVal CirArc As CircularArc2d) As Arc
        ' The center is lifted to 3D and the start and end angles are copied unchanged.
        ToArc = New Arc(CirArc.Center.To3D, CirArc.Radius, CirArc.StartAngle, CirArc.EndAngle)
    End Function
    '---------------------------------------------------------------------------------------------
    <System.Runtime.CompilerServices.Extension>
    Public Function ArcCotangent(ByVal CirArc As CircularArc3d) As Double

        ' (1/t − t)/2 with t = tan(Δ/4) equals cot(Δ/2): a half circle gives 0, and a zero sweep
        ' gives infinity.
        Dim MulPrm As Double = Math.Tan(CirArc.EndAngle * 0.25)
        Return (1 / MulPrm - MulPrm) * 0.5

    End Function
    <System.Runtime.CompilerServices.Extension>
    Public Function ArcLength2D(ByVal CirArc As CircularArc3d) As Double

        ' The arc is rebuilt in XY from its projected start, midpoint and end, so the length
        ' ignores Z. Using disposes the temporary 2D arc.
        Using ArcLin As New CircularArc2d(CirArc.StartPoint.To2D, CirArc.ArcMidPoint.To2D, CirArc.EndPoint.To2D)
            Dim BegPrm, EndPrm As Double
            BegPrm = ArcLin.GetParameterOf(ArcLin.StartPoint)
            EndPrm = ArcLin.GetParameterOf(ArcLin.EndPoint)
            Return ArcLin.GetLength(BegPrm, EndPrm)
        End Using
    End Function
    <System.Runtime.CompilerServices.Extension>
    Public Function ArcLength3D(ByVal CirArc As CircularArc3d) As Double

        ' The parameter of a circular arc is its angle, so the length runs from the start angle
        ' to the end angle.
        Return CirArc.GetLength(CirArc.StartAngle, CirArc.EndAngle, 0.00000001)

    End Function
    <System.Runtime.CompilerServices.Extension>
    Public Function ArcMidPoint(ByVal CirArc As CircularArc3d) As Point3d
        ArcMidPoint = CirArc.EvaluatePoint(CirArc.EndAngle * 0.5)
    End Function
    <System.Runtime.CompilerServices.Extension>
    Public Function BeginAzimuth(ByVal CirArc As CircularArc3d) As Double

        ' Center-to-start azimuth; EndAzimuth below gives the center-to-end azimuth.
        Return SupExtMath.Azimuth(CirArc.Center, CirArc.StartPoint)

    End Function
    <System.Runtime.CompilerServices.Extension>
    Public Function BulgeFactor(ByVal CirArc As CircularArc3d) As Double

        Dim Bulg As Double = Math.Tan(CirArc.EndAngle * 0.25)
        If CirArc.Clockwise Then Bulg = GenDouble.Inverted(Bulg)
        Return Bulg

    End Function
    '---------------------------------------------------------------------------------------------
    <System.Runtime.CompilerServices.Extension>
    Public Function ChordAzimuth(ByVal CirArc As CircularArc3d) As Double

        Return SupExtMath.Azimuth(CirArc.StartPoint, CirArc.EndPoint)

    End Function
    <System.Runtime.CompilerServices.Extension>
    Public Function ChordDistance(ByVal CirArc As CircularArc3d) As Double

        Return 2 * CirArc.Radius * Math.Sin(CirArc.EndAngle * 0.5)

    End Function
    <System.Runtime.CompilerServices.Extension>
    Public Function ChordMidPoint(ByVal CirArc As CircularArc3d) As Point3d

        Return CirArc.StartPoint.HalfWayTo(CirArc.EndPoint)

    End Function
    <System.Runtime.CompilerServices.Extension>
    Public Function Clockwise(ByVal CirArc As CircularArc3d) As Boolean

        ' Same winding test as the 2D version, on the 3D start, midpoint and end.
        Return New List(Of Point3d)({CirArc.StartPoint, CirArc.ArcMidPoint, CirArc.EndPoint}).Clockwise

    End Function
    <System.Runtime.CompilerServices.Extension>
    Public Function CurveDirection(ByVal CirArc As CircularArc3d) As Double

        Dim CntPt3d As Point3d = CirArc.Center
        Dim MidPt3d As Point3d = CirArc.EvaluatePoint(CirArc.EndAngle * 0.5)

        Return CntPt3d.Azimuth(MidPt3d)

    End Function
    <System.Runtime.CompilerServices.Extension>
    Public Function DegreeOfCurve(ByVal CirArc As CircularArc3d) As Double

        ' This is the arc definition: the angle a 100-unit arc subtends, 100/R radians in degrees.
        ' Radius 100 gives 57.296.
        Return GenConvert.Rad2Deg(100 / CirArc.Radius)

    End Function
    <System.Runtime.CompilerServices.Extension>
    Function EndAzimuth(ByVal CirArc As CircularArc3d) As Double
        Return CirArc.Center.Azimuth(CirArc.EndPoint)

    End Function
    <System.Runtime.CompilerServices.Extension>
    Public Function ExternalDistance(ByVal CirArc As CircularArc3d) As Double

        Dim EtnDis As Double

        ' Same rule as the 2D version, zero at a half circle.
        If CirArc.EndAngle.FuzzEqual(Math.PI, 0.00000001) Then
            EtnDis = 0
        Else
            EtnDis = CirArc.Radius * ((1 / Math.Cos(CirArc.EndAngle * 0.5)) - 1)
        End If
        Return EtnDis

    End Function
    <System.Runtime.CompilerServices.Extension>
    Public Function InteriorAngle(ByVal CirArc As CircularArc3d) As Double
        InteriorAngle = CirArc.EndAngle
    End Function
    <System.Runtime.CompilerServices.Extension>
    Public Function MiddleOrdinate(ByVal CirArc As CircularArc3d) As Double

        Return CirArc.Radius * (1 - Math.Cos(CirArc.EndAngle * 0.5))

    End Function

    <System.Runtime.CompilerServices.Extension>
    Public Function Offset(ByVal CirArc As CircularArc3d, ByVal OfsDis As Double) As CircularArc3d

        ' Start, midpoint and end are each pushed along their radius to R + OfsDis and a new arc
        ' is built through them, which keeps the sweep and side.
        Dim CirPnt_Beg = SupExtMath.PntPolar(CirArc.Center, SupExtMath.Azimuth(CirArc.Center, CirArc.StartPoint), CirArc.Radius + OfsDis, Double.MinValue)
        Dim CirPnt_Mid = SupExtMath.PntPolar(CirArc.Center, SupExtMath.Azimuth(CirArc.Center, CirArc.ArcMidPoint), CirArc.Radius + OfsDis, Double.MinValue)
        Dim CirPnt_End = SupExtMath.PntPolar(CirArc.Center, SupExtMath.Azimuth(CirArc.Center, CirArc.EndPoint), CirArc.Radius + OfsDis, Double.MinValue)
        Return New CircularArc3d(CirPnt_Beg, CirPnt_Mid, CirPnt_End)

    End Function
    <System.Runtime.CompilerServices.Extension>
    Public Function Point(ByVal CirArc As CircularArc3d, ByVal DisPrm As Double) As Point3d

        ' DisPrm is a fraction of the sweep: 0 is the start, 0.5 the midpoint and 1 the end.
        Point = CirArc.EvaluatePoint(CirArc.EndAngle * DisPrm)

    End Function
    <System.Runtime.CompilerServices.Extension>
    Public Function Points(ByVal CirArc As CircularArc3d, Optional ByVal MidOrd As Double = 10 / 100) As List(Of Point3d)

        ' PceLen is the arc length of a piece whose middle ordinate equals MidOrd: radius 10 and
        ' MidOrd 0.1 give 2·acos(0.99) = 0.2831 radians, times 10 = 2.831. A MidOrd above twice
        ' the radius puts acos out of range.
        Dim PceLen As Double = CirArc.Radius * 2 * GenMath.ArcCosine((CirArc.Radius - MidOrd) / CirArc.Radius)
        Dim TotAng As Double = CirArc.EndAngle
        Dim TotLen As Double = CirArc.ArcLength3D()
        ' Fix truncates the piece count, so each step spans at least PceLen; SegAng is that step
        ' in radians.
        Dim SegAng As Double = TotAng / Fix(TotLen / PceLen)

        Dim TotPntLst = New List(Of Point3d)

        ' The loop runs from SegAng to just under EndAngle, so neither end is returned. Radius 10,
        ' a quarter circle and MidOrd 0.1 give 15.708 / 2.831 → 5 pieces and 4 points. An arc
        ' shorter than one piece divides by zero pieces, and the loop then yields an empty list.
        For i As Double = SegAng To CirArc.EndAngle - 0.0000001 Step SegAng
            TotPntLst.Add(CirArc.EvaluatePoint(i))
        Next i

        Return TotPntLst

    End Function
    <System.Runtime.CompilerServices.Extension>
    Public Function PointOfIntersection(ByVal CirArc As CircularArc3d) As Point3d

        ' Only arcs under a half circle have a finite PI. The arc midpoint is pushed outward by
        ' the external distance, to R·sec(Δ/2) from the center, 14.142 for radius 10 at 90
        ' degrees. Wider arcs return the origin.
        If CirArc.EndAngle < Math.PI Then
            Dim EtnDis As Double = CirArc.Radius * ((1 / Math.Cos(CirArc.EndAngle * 0.5)) - 1)
            Dim MidPnt As Point3d = CirArc.EvaluatePoint(CirArc.EndAngle * 0.5)
            Dim ArcDir As Double = CirArc.Center.Azimuth(MidPnt)

            PointOfIntersection = SupExtMath.PntPolar(MidPnt, ArcDir, EtnDis, Double.MinValue)
        Else
            PointOfIntersection = New Point3d
        End If

    End Function
    <System.Runtime.CompilerServices.Extension>
    Public Function SecantArea(ByVal CirArc As CircularArc3d) As Double

        ' Sector area R²Δ/2: radius 10 over a quarter circle gives 78.540.
        Return Math.Abs((CirArc.Radius * CirArc.Radius * CirArc.EndAngle) / 2)

    End Function
    <System.Runtime.CompilerServices.Extension>
    Public Function SegmentArea(ByVal CirArc As CircularArc3d) As Double

        ' Area between chord and arc, R²(Δ − sin Δ)/2: radius 10 over a quarter circle gives
        ' 28.540.
        Return Math.Abs((CirArc.Radius * CirArc.Radius * (CirArc.EndAngle - Math.Sin(CirArc.EndAngle))) / 2)

    End Function
    <System.Runtime.CompilerServices.Extension>
    Public Function Slope(ByVal CirArc As CircularArc3d) As Double

        ' Rise from start to end over the plan length from ArcLength2D: 1 unit over 20 in plan
        ' gives 0.05.
        Dim EleDis = GenDouble.Subtract(CirArc.EndPoint.Z, CirArc.StartPoint.Z)

        Return IIf(EleDis.Equals(0), 0.0, EleDis / CirArc.ArcLength2D)

    End Function
    <System.Runtime.CompilerServices.Extension>
    Public Function SetWeighted(ByRef CirArc As Teigha.Geometry.CircularArc3d, ByVal PntLst As List(Of Point3d), ByVal WgtLst As List(Of Double)) As Boolean

        SetWeighted = False

        ' At least four points are needed. The first and last fix the chord, and each interior
        ' point makes one trial arc. WgtLst item k weights the arc through PntLst item k+1, and
        ' WgtLst needs at least as many items as there are interior points.
        If PntLst.Count > 3 Then

            Dim BegPnt = PntLst.Item(0)
            Dim EndPnt = PntLst.Item(PntLst.Count - 1)
            Dim ArcLst As New List(Of CircularArc3d)

            For i As Integer = 1 To PntLst.Count - 2
                ArcLst.Add(New Teigha.Geometry.CircularArc3d(BegPnt, PntLst.Item(i), EndPnt))
            Next

            Dim RadLst As New List(Of Double)

            Dim YAvgTmp As Double
            Dim XAvgTmp As Double
            Dim ZAvgTmp As Double

            For k As Integer = 0 To ArcLst.Count - 1
                Dim CirArcTmp = ArcLst(k)
                ' Weights 1 and 3 on center X values 0 and 4 give (0 + 12) / 4 = 3.
                XAvgTmp += CirArcTmp.Center.X * WgtLst.Item(k)
                YAvgTmp += CirArcTmp.Center.Y * WgtLst.Item(k)
                ZAvgTmp += CirArcTmp.Center.Z * WgtLst.Item(k)
                RadLst.Add(CirArcTmp.Radius)
            Next

            Dim WgtSum As Double = WgtLst.GetRange(0, ArcLst.Count).Sum()
            Dim YAvg As Double = YAvgTmp / WgtSum
            Dim XAvg As Double = XAvgTmp / WgtSum
            Dim ZAvg As Double = ZAvgTmp / WgtSum
            Dim NewCen As New Point3d(XAvg, YAvg, ZAvg)
            Dim RadAvg As Double = GenDouble.Average(RadLst, WgtLst)

            Dim IntPnt1, IntPnt2 As Point3d

            ' A center of an arc with radius RadAvg through both ends sits where circles of that
            ' radius around the ends cross. Of the two crossings, the one nearer the weighted
            ' average wins. With no crossing, False is returned and CirArc is left as it was.
            If PntIntDisDis(BegPnt, RadAvg, EndPnt, RadAvg, IntPnt1, IntPnt2) = True Then
                Dim Dis1 = SupExtMath.Distance(NewCen, IntPnt1, False)
                Dim Dis2 = SupExtMath.Distance(NewCen, IntPnt2, False)
                NewCen = IIf(Dis1 < Dis2, IntPnt1, IntPnt2)
                Dim TmpPnt As Point3d = BegPnt.HalfWayTo(EndPnt)
                Dim CenDir As Double = NewCen.Azimuth(TmpPnt)
                ' The third point is RadAvg from the chosen center toward the chord midpoint, on
                ' the short-arc side.
                Dim CirPnt As Point3d = NewCen.PntPolar(CenDir, RadAvg, Double.MinValue)

                ' PntLst is reordered with respect to CirPnt, and its first two items then feed
                ' CirPnt.SetElevOnGrade.
                SupExtPoint3d.SortByDist(PntLst, CirPnt)

                CirPnt.SetElevOnGrade(PntLst.Item(0), PntLst.Item(1))
                CirArc = New Teigha.Geometry.CircularArc3d(BegPnt, CirPnt, EndPnt)

                SetWeighted = True
            End If

        End If

    End Function
    <System.Runtime.CompilerServices.Extension>
    Public Function TangentLength(ByVal CirArc As CircularArc3d) As Double

        Return Math.Abs(Math.Sin(CirArc.EndAngle * 0.5) / Math.Cos(CirArc.EndAngle * 0.5) * CirArc.Radius)

    End Function
    <System.Runtime.CompilerServices.Extension>
    Public Function To2D(ByVal CirArc As CircularArc3d) As CircularArc2d

        ' Drops Z from the center and reference vector. An arc whose normal points down runs
        ' clockwise in plan, so its 2D arc is marked clockwise.
        Return New CircularArc2d(CirArc.Center.To2D, CirArc.Radius, CirArc.StartAngle, CirArc.EndAngle,
                                 New Vector2d(CirArc.ReferenceVector.X, CirArc.ReferenceVector.Y), CirArc.Normal.Z < 0)

    End Function
    ''' <summary>
    ''' Builds a database Arc with a +Z normal from plan angles of center→start and center→end; the
    ''' center keeps its Z. A clockwise arc swaps the two, since an Arc runs counterclockwise about
    ''' its normal from StartAngle to EndAngle.
    ''' </summary>
    Public Function ToArc2D(ByVal CirArc As CircularArc3d) As Arc

        Dim acPnt_Cen = CirArc.Center
        Dim acPnt_Beg = CirArc.StartPoint
        Dim acPnt_End = CirArc.EndPoint

        Dim cirArc1 As Arc = New Arc()
        cirArc1.Center = CirArc.Center
        cirArc1.Radius = CirArc.Radius

        If CirArc.Clockwise Then
            cirArc1.StartAngle = acPnt_Cen.To2D.GetVectorTo(acPnt_End.To2D).Angle
            cirArc1.EndAngle = acPnt_Cen.To2D.GetVectorTo(acPnt_Beg.To2D).Angle
        Else
            cirArc1.StartAngle = acPnt_Cen.To2D.GetVectorTo(acPnt_Beg.To2D).Angle
            cirArc1.EndAngle = acPnt_Cen.To2D.GetVectorTo(acPnt_End.To2D).Angle
        End If

        cirArc1.Normal = New Teigha.Geometry.Vector3d(0, 0, 1)
        Return cirArc1

    End Function
    ''' <summary>
    ''' An Arc measures its angles from the X axis of the plane set by its normal, while
    ''' CircularArc3d measures from its reference vector. The reference vector's angle on that plane
    ''' is therefore the offset to the start and end.
    ''' </summary>
    Public Function ToArc3D(ByVal CirArc As CircularArc3d) As Arc

        ' With planes
        ' https://www.theswamp.org/index.php?topic=22397.0

        Dim Rot = CirArc.ReferenceVector.AngleOnPlane(New Teigha.Geometry.Plane(CirArc.Center, CirArc.Normal))

        ' 시작과 끝에 각도 더해주기
        ToArc3D = New Teigha.DatabaseServices.Arc(CirArc.Center, CirArc.Normal, CirArc.Radius, CirArc.StartAngle + Rot, CirArc.EndAngle + Rot)


    End Function
    '---------------------------------------------------------------------------------------------
    <System.Runtime.CompilerServices.Extension>
    Public Function ArcDirFromBulge(ByVal BulVal As Double) As ArcDirection

        ' Zero bulge returns Nothing, which is 0 for the enum.
        If BulVal < 0 Then
            ArcDirFromBulge = ArcDirection.ClockWise
        ElseIf 0 < BulVal Then
            ArcDirFromBulge = ArcDirection.CounterClockWise
        Else
            ArcDirFromBulge = Nothing
        End If

    End Function
    <System.Runtime.CompilerServices.Extension>
    Public Function TurnFromString(ByVal TrnDir As String) As TurnDirection

        ' Matching is on exact text: "R" and "Right" give Right, "Left" gives Left, and anything
        ' else leaves 0.
        Select Case TrnDir
            Case "R", "Right"
                TurnFromString = TurnDirection.Right
            Case "Left"
                TurnFromString = TurnDirection.Left
        End Select

    End Function
End Module
