' Plane and solid geometry helpers for CAD points: azimuths in degrees clockwise from +Y, math
' angles in radians counterclockwise from +X, plan, 3D and arc distances, grades, point equality
' and extents, point-in-polygon tests, line, circle and triangle intersections, and polar,
' along-line and perpendicular points. The module holds no state; each function works only on its
' arguments and returns through its result or ByRef parameters. Azimuth and the plan Distance read
' only X and Y, and Angle3P, AzimuthMiddle, PntIsOnLine, PntOnLine and PntPerpendicular build on
' them. PntInPoly combines PntIntDirDir's return codes with PntEqual and PntIsOnLine to decide
' containment.
Imports DotNetSupp
Imports Teigha.Geometry
Imports Teigha.DatabaseServices

Public Module SupExtMath
    '------------------------------------------------------------------
    Public Function Angle3P(HubPnt As Point3d, AngPt1 As Point3d, AngPt2 As Point3d, Optional ClkWis As Boolean = True) As Double
        ' Both azimuths come from Azimuth in degrees, so the result is the sweep from AngPt1 to
        ' AngPt2 in the chosen turning direction, in [0, 360). Clockwise example: Azi1 350 and
        ' Azi2 10 give 10 + 360 - 350 = 20.
        Dim Azi1 As Double = Azimuth(HubPnt, AngPt1)
        Dim Azi2 As Double = Azimuth(HubPnt, AngPt2)

        If ClkWis Then
            If Azi2 < Azi1 Then Azi2 = Azi2 + 360

            Angle3P = Azi2 - Azi1
        Else
            ' Counterclockwise mirrors the clockwise case: Azi1 10 and Azi2 350 give 370 - 350 =
            ' 20.
            If Azi1 < Azi2 Then Azi1 = Azi1 + 360

            Angle3P = Azi1 - Azi2
        End If
    End Function
    '------------------------------------------------------------------
    Public Function AngleInt(HubPnt As Point3d, AngPt1 As Point3d, AngPt2 As Point3d) As Double
        ' Law of cosines for the angle at HubPnt: FirDis is the side opposite the hub, and ThrDis
        ' and SecDis are the sides meeting at it. Unlike Angle3P, the two points can be swapped
        ' without changing the result. Example: hub (0,0), AngPt1 (1,0), AngPt2 (0,1) give FirDis
        ' √2 and the others 1, so the cosine is (2 - 1 - 1) / -2 = 0, a right angle.
        Dim ThrDis As Double = Distance(HubPnt, AngPt2)
        Dim FirDis As Double = Distance(AngPt1, AngPt2)
        Dim SecDis As Double = Distance(HubPnt, AngPt1)
        Dim CosVal As Double

        CosVal = (FirDis ^ 2 - ThrDis ^ 2 - SecDis ^ 2) / (-2 * ThrDis * SecDis)

        AngleInt = ArcCosine(CosVal).ToDegrees
    End Function
    '------------------------------------------------------------------
    <Extension()>
    Public Function AngleMath(BegPnt As Point3d, EndPnt As Point3d) As Double
        ' Math angle in radians counterclockwise from +X, in [0, 2π). Equal X is handled on its
        ' own so Atan never divides by zero, and identical points fall into the downward branch
        ' and give 1.5π. Atan yields (-π/2, π/2), so a leftward direction adds π and a rightward
        ' one with a negative angle adds 2π. Example: (0,0) to (-1,-1) gives Atan(1) = π/4, plus π
        ' = 5π/4.
        Dim Angle As Double

        If BegPnt.X = EndPnt.X Then
            If BegPnt.Y < EndPnt.Y Then
                Angle = 0.5 * Math.PI
            Else
                Angle = 1.5 * Math.PI
            End If
        Else
            Angle = Math.Atan((EndPnt.Y - BegPnt.Y) / (EndPnt.X - BegPnt.X))
            If BegPnt.X > EndPnt.X Then
                Angle = Math.PI + Angle
            ElseIf Angle < 0.0 Then
                Angle = Math.PI * 2.0 + Angle
            End If
        End If

        AngleMath = Angle
    End Function
    '------------------------------------------------------------------
    Public Function AngleMath(X1 As Double, Y1 As Double, X2 As Double, Y2 As Double) As Double
        ' Same rules and range as the Point3d overload, for bare coordinates.
        Dim Angle As Double = 0

        If X1 = X2 Then
            If Y1 < Y2 Then
                Angle = 0.5 * Math.PI
            Else
                Angle = 1.5 * Math.PI
            End If
        Else
            Angle = Math.Atan((Y2 - Y1) / (X2 - X1))
            If X1 > X2 Then
                Angle += Math.PI
            ElseIf Angle < 0.0 Then
                Angle += 2.0 * Math.PI
            End If
        End If

        AngleMath = Angle
    End Function
    '------------------------------------------------------------------
    <Extension()>
    Public Function Azimuth(Point1 As Point3d, Point2 As Point3d) As Double
        Dim Dx, Dy As Double
        ' Stays 0 when the two points coincide, the same value as due north.
        Dim Azi As Double = 0.0

        Dx = Point2.X - Point1.X
        Dy = Point2.Y - Point1.Y

        ' Azimuth in degrees clockwise from +Y, in [0, 360), with Z ignored. The general case
        ' turns the math angle into an azimuth as 90 minus it, then adds 180 for leftward
        ' directions. Examples: Dx 1, Dy 1 gives 45; Dx -1, Dy 1 gives 90 + 45 + 180 = 315. Axis
        ' directions are set directly so the division never sees a zero Dx.
        If Not Dy = 0 AndAlso Not Dx = 0 Then
            Azi = 90 - Math.Atan(Dy / Dx) * (180 / Math.PI)
            If Dx < 0 Then Azi = Azi + 180
        ElseIf Dy > 0 AndAlso Dx = 0 Then
            Azi = 0
        ElseIf Dy < 0 AndAlso Dx = 0 Then
            Azi = 180
        ElseIf Dy = 0 AndAlso Dx < 0 Then
            Azi = 270
        ElseIf Dy = 0 AndAlso Dx > 0 Then 'Oost
            Azi = 90
        End If

        Azimuth = Azi
    End Function
    '------------------------------------------------------------------
    Public Function AzimuthMiddle(HubPnt As Point3d, BakPnt As Point3d, ForPnt As Point3d, ClkWis As Boolean) As Double
        ' DelAng is measured opposite to ClkWis, so in both branches it is the clockwise sweep
        ' from the azimuth it is added to: from ForAzi to BakAzi when ClkWis is True, from BakAzi
        ' to ForAzi otherwise. That start plus half the sweep is the bisecting azimuth, which then
        ' passes through AzimuthNormal. Example with BakAzi 0 and ForAzi 90: ClkWis False gives 0
        ' + 90/2 = 45, while ClkWis True gives DelAng 270 and 90 + 135 = 225.
        Dim MidAzi As Double = -1
        Dim BakAzi As Double = Azimuth(HubPnt, BakPnt)
        Dim ForAzi As Double = Azimuth(HubPnt, ForPnt)
        Dim DelAng As Double = Angle3P(HubPnt, BakPnt, ForPnt, Not ClkWis)

        If ClkWis Then
            MidAzi = AzimuthNormal(GenDouble.Add(ForAzi, GenDouble.DivideBy(DelAng, 2)))
        Else
            MidAzi = AzimuthNormal(GenDouble.Add(BakAzi, GenDouble.DivideBy(DelAng, 2)))
        End If

        AzimuthMiddle = MidAzi
    End Function
    '------------------------------------------------------------------
    <Extension()>
    Public Function Distance(Point1 As Point3d, Point2 As Point3d, Optional Use3D As Boolean = False) As Double
        ' Plan distance from X and Y, unless Use3D adds the Z difference.
        Dim Dx, Dy As Double

        Dx = Point2.X - Point1.X
        Dy = Point2.Y - Point1.Y

        If Not Use3D Then
            Distance = Math.Sqrt(Dy * Dy + Dx * Dx)
        Else
            Dim Dz As Double = Point2.Z - Point1.Z
            Distance = Math.Sqrt(Dy * Dy + Dx * Dx + Dz * Dz)
        End If
    End Function
    '------------------------------------------------------------------
    Public Function Distance(Point1 As Point3d, Point2 As Point3d, BulFac As Double) As Double
        ' Arc length of a polyline segment whose bulge is BulFac, the tangent of a quarter of the
        ' included angle. IncAng recovers that angle, and the radius is half the chord over the
        ' sine of half the angle. The sign of the bulge, which gives the arc direction, is
        ' dropped, and a zero bulge gives the straight chord. Example: bulge 1 on a chord of 2
        ' gives IncAng π, radius 1 and length π, a half circle.
        Dim ArcLen As Double
        Dim Dx As Double = Point2.X - Point1.X
        Dim Dy As Double = Point2.Y - Point1.Y
        Dim StrChd As Double = Math.Sqrt(Dy * Dy + Dx * Dx)

        If Not BulFac = 0.0 Then
            Dim IncAng As Double = Math.Atan(Math.Abs(BulFac)) * 4
            Dim Radius As Double = Math.Abs(StrChd * 0.5 / Math.Sin(Math.Atan(Math.Abs(BulFac)) * 2))

            ArcLen = Math.Abs(IncAng * Radius)
        Else
            ArcLen = StrChd
        End If

        Distance = ArcLen
    End Function
    '------------------------------------------------------------------
    Public Function GradePerc(BegPnt As Point3d, EndPnt As Point3d) As Double
        ' Rise in Z over the plan distance, as a percentage: a rise of 2 over 50 gives 4. Zero
        ' plan distance returns 0 rather than dividing by zero.
        Dim Dst As Double
        Dim Dlt As Double = EndPnt.Z - BegPnt.Z
        Dim GraPrc As Double = 0

        Dst = Distance(BegPnt, EndPnt)
        If Not Dst = 0 Then GraPrc = Dlt / Dst * 100.0 Else GraPrc = 0

        GradePerc = GraPrc
    End Function
    '------------------------------------------------------------------
    Public Function PntEqual(ChkPt1 As Point3d, ChkPt2 As Point3d, Optional ConElv As Boolean = False, Optional ErrDis As Double = 0.00000001) As Boolean
        ' Each axis must differ by strictly less than ErrDis. Z is compared only when ConElv is
        ' set, so by default points stacked vertically are equal.
        Dim PntEql As Boolean

        If Math.Abs(ChkPt1.X - ChkPt2.X) < ErrDis AndAlso
           Math.Abs(ChkPt1.Y - ChkPt2.Y) < ErrDis Then
            If ConElv Then
                If Math.Abs(ChkPt1.Z - ChkPt2.Z) < ErrDis Then PntEql = True
            Else
                PntEql = True
            End If
        End If

        Return PntEql

    End Function
    '------------------------------------------------------------------
    Public Sub PntExtents(ChkPts As List(Of Point3d), ByRef MinPnt As Point3d, ByRef MaxPnt As Point3d)
        ' Starts from an inverted box, so the first point sets every bound. An empty list returns
        ' MinPnt at Double.MaxValue and MaxPnt at Double.MinValue on each axis, a box whose
        ' minimum lies above its maximum.
        Dim MinPos As New Point3d
        Dim HghPos As New Point3d

        MinPos = New Point3d(Double.MaxValue, Double.MaxValue, Double.MaxValue)
        HghPos = New Point3d(Double.MinValue, Double.MinValue, Double.MinValue)

        For Each ChkPnt As Point3d In ChkPts
            MinPos = New Point3d(Math.Min(MinPos.X, ChkPnt.X),
                                     Math.Min(MinPos.Y, ChkPnt.Y),
                                     Math.Min(MinPos.Z, ChkPnt.Z))
            HghPos = New Point3d(Math.Max(HghPos.X, ChkPnt.X),
                                     Math.Max(HghPos.Y, ChkPnt.Y),
                                     Math.Max(HghPos.Z, ChkPnt.Z))
        Next

        MinPnt = MinPos
        MaxPnt = HghPos
    End Sub
    '------------------------------------------------------------------
    Public Function PntInPoly(ChkPnt As Point3d,
                              BndExt As Extents3d,
                              PntLst As List(Of Point3d), Optional CntEdg As Boolean = False) As Boolean

        ' Ray casting: a horizontal segment from ChkPnt to 10 units past the right side of BndExt
        ' is tested against each polygon edge, and an odd count of counted crossings means inside.
        ' BndExt is both the quick reject and the source of the ray's far end, so it must enclose
        ' PntLst. A point on the boundary can give an even count, so it is reported inside only
        ' through the CntEdg checks.
        Dim PolFlg As Boolean = False
        Dim InsCnt As UInteger = 0
        Dim IntCnt As UInteger = 0
        Dim IsoPtA As Point3d = Nothing
        Dim ChkPts As New List(Of Point3d)
        Dim CrsPnt As New Point3d

        If BndExt.Encloses(ChkPnt, True) Then
            IsoPtA = New Point3d
            CrsPnt = New Point3d

            ' The points are copied into a new list before SupExtPoint3d.Closed is applied, so
            ' PntLst itself is not passed on. Edges are then taken as consecutive pairs of the
            ' result.
            ChkPts.AddRange(PntLst)
            ChkPts = SupExtPoint3d.Closed(ChkPts, True, 0.00000001)

            ' The ray end has Z 0, but PntIntDirDir reads only X and Y.
            IsoPtA = New Point3d(BndExt.MaxPoint.X + 10.0, ChkPnt.Y, 0)

            For SmlCur As UInteger = 0 To ChkPts.Count - 2
                ' Segment one is the ray and segment two the edge, so codes 3 and 4 mean the ray
                ' met the edge's start or end vertex.
                IntCnt = PntIntDirDir(ChkPnt, IsoPtA, ChkPts(SmlCur), ChkPts(SmlCur + 1), CrsPnt)

                ' Proper crossings (1) count. A vertex hit (3 or 4) counts only when the edge's
                ' other end lies above the ray, so a vertex the ray merely touches counts twice
                ' or not at all, and a vertex it passes through counts once.
                If IntCnt = 1 Then
                    InsCnt += 1
                ElseIf IntCnt = 3 AndAlso ChkPts(SmlCur + 1).Y > ChkPnt.Y Then
                    InsCnt += 1
                ElseIf IntCnt = 4 AndAlso ChkPts(SmlCur).Y > ChkPnt.Y Then
                    InsCnt += 1
                End If
            Next

            ' InsCnt Mod 2 is converted to Boolean, so a remainder of 1 reads as True.
            If InsCnt Mod 2 Then
                PolFlg = True
            Else
                ' With CntEdg, an even count still means inside when ChkPnt matches a vertex in
                ' plan or passes PntIsOnLine for some edge.
                If CntEdg Then
                    For Each ChkPnt2 As Point3d In ChkPts
                        If PntEqual(ChkPnt, ChkPnt2, False) Then
                            PolFlg = True : Exit For
                        End If
                    Next

                    If PolFlg = False Then
                        For SmlCur As UInteger = 0 To ChkPts.Count - 2
                            If PntIsOnLine(ChkPts(SmlCur), ChkPts(SmlCur + 1), ChkPnt) Then
                                PolFlg = True : Exit For
                            End If
                        Next
                    End If
                End If
            End If

        End If

        Return PolFlg
    End Function
    '------------------------------------------------------------------
    ''' <summary>
    ''' PntIntDirDir result: True (1) when the two segments cross between their end points.
    ''' </summary>
    Public Enum IntersectType
        [True] = 1
    End Enum
    '------------------------------------------------------------------
    <Extension()>
    Public Function PntIntDirDir(BasPt1 As Point3d, PrjPt1 As Point3d, BasPt2 As Point3d, PrjPt2 As Point3d, ByRef RetPnt As Point3d) As Integer

        ' Intersection in plan of the lines through BasPt1-PrjPt1 and BasPt2-PrjPt2; Z is ignored
        ' and RetPnt gets Z 0. D11 is the cross product of the two directions. It is zero for
        ' parallel or collinear lines, which return 0 and leave RetPnt as passed. D12 and D13 are
        ' the parameters of the crossing along the first and second segment. Codes: 1 when both
        ' lie strictly in (0, 1), 2 when either lies outside [0, 1], 3 or 4 when the crossing
        ' equals BasPt2 or PrjPt2, and 0 for any other endpoint touch.
        Dim IntTyp As Integer = 0

        Dim D1 As Double = BasPt1.X
        Dim D2 As Double = BasPt1.Y
        Dim D3 As Double = PrjPt1.X
        Dim D4 As Double = PrjPt1.Y
        Dim D5 As Double = BasPt2.X
        Dim D6 As Double = BasPt2.Y
        Dim D7 As Double = PrjPt2.X
        Dim D8 As Double = PrjPt2.Y

        Dim D9 As Double = (D2 - D6) * (D7 - D5) - (D1 - D5) * (D8 - D6)
        Dim D10 As Double = (D2 - D6) * (D3 - D1) - (D1 - D5) * (D4 - D2)
        Dim D11 As Double = (D3 - D1) * (D8 - D6) - (D4 - D2) * (D7 - D5)
        Dim D12 As Double

        If Not D11 = 0.0 Then
            D12 = D9 / D11
            Dim D13 As Double = D10 / D11

            Dim RetX As Double = D1 + D12 * (D3 - D1)
            Dim RetY As Double = D2 + D12 * (D4 - D2)
            RetPnt = New Point3d(RetX, RetY, 0.0)

            ' Example: (0,0)-(2,0) against (1,-1)-(1,1) gives D9 2, D10 2 and D11 4, so D12 and
            ' D13 are 0.5, RetPnt is (1,0) and the code is 1.
            If D12 > 0.0 AndAlso D12 < 1.0 AndAlso D13 > 0.0 AndAlso D13 < 1.0 Then
                IntTyp = 1
            ElseIf D12 < 0.0 OrElse D12 > 1.0 OrElse D13 < 0.0 OrElse D13 > 1.0 Then
                IntTyp = 2
            ElseIf RetPnt = New Point3d(BasPt2.X, BasPt2.Y, 0.0) Then
                IntTyp = 3
            ElseIf RetPnt = New Point3d(PrjPt2.X, PrjPt2.Y, 0.0) Then
                IntTyp = 4
            End If
        End If

        Return IntTyp
    End Function
    '------------------------------------------------------------------
    Public Function PntIntDirDis(LinPt1 As Point3d, LinPt2 As Point3d, CenPnt As Point3d, Radius As Double, ByRef SolPt1 As Point3d, ByRef SolPt2 As Point3d) As Integer
        ' Line-circle intersection in plan on the infinite line through LinPt1 and LinPt2, not
        ' limited to the segment. Writing points as LinPt1 + u·(LinPt2 - LinPt1) turns the circle
        ' equation into CalA·u² + CalB·u + CalC = 0 with discriminant CalD. Returns 0 for a
        ' near-zero-length line or no real root, leaving the ByRef points as passed, 1 for a
        ' tangent and 2 for two points.
        Dim IntTyp As Integer
        Dim DltX As Double = LinPt2.X - LinPt1.X
        Dim DltY As Double = LinPt2.Y - LinPt1.Y
        Dim CalA As Double = (DltX * DltX) + (DltY * DltY)
        Dim CalB As Double = 2 * (DltX * (LinPt1.X - CenPnt.X) + DltY * (LinPt1.Y - CenPnt.Y))
        Dim CalC As Double = (LinPt1.X - CenPnt.X) * (LinPt1.X - CenPnt.X) +
                             (LinPt1.Y - CenPnt.Y) * (LinPt1.Y - CenPnt.Y) - Radius * Radius
        Dim CalD As Double = CalB * CalB - 4 * CalA * CalC

        ' CalA is the divisor for u below, so a line with almost no length is rejected first.
        If CalA <= 0.0000001 Or CalD < 0 Then
            IntTyp = 0
        ElseIf CalD = 0 Then
            Dim UseU As Double = -CalB / (2 * CalA)
            SolPt1 = New Point3d(LinPt1.X + UseU * DltX, LinPt1.Y + UseU * DltY, 0.0)
            SolPt2 = New Point3d(0.0, 0.0, 0.0)
            IntTyp = 1
        Else
            ' SolPt1 takes the larger root, the one farther toward LinPt2. Example: line
            ' (0,0)-(1,0), centre (5,0) and radius 2 give CalA 1, CalB -10, CalC 21 and CalD 16,
            ' so u is 7 and then 3, giving (7,0) and (3,0).
            Dim UseU As Double = (-CalB + Math.Sqrt(CalD)) / (2 * CalA)
            SolPt1 = New Point3d(LinPt1.X + UseU * DltX, LinPt1.Y + UseU * DltY, 0.0)
            UseU = (-CalB - Math.Sqrt(CalD)) / (2 * CalA)
            SolPt2 = New Point3d(LinPt1.X + UseU * DltX, LinPt1.Y + UseU * DltY, 0.0)
            IntTyp = 2
        End If

        Return IntTyp
    End Function
    '------------------------------------------------------------------
    Public Function PntIntDisDis(PntOne As Point3d, DisOne As Double, PntTwo As Point3d, DisTwo As Double, ByRef SolPt1 As Point3d, ByRef SolPt2 As Point3d) As Boolean
        ' Intersection in plan of circles centred on PntOne and PntTwo with radii DisOne and
        ' DisTwo. The centre distance must lie between the radius difference and the radius sum;
        ' otherwise the result is False and the ByRef points are left as passed. TotLen is the
        ' distance from PntOne along the centre line to the chord through both solutions, and
        ' PerDisOne is half that chord.
        Dim IntFla As Boolean = False
        Dim Delx, Dely, DisBet, TotLen, PerDisOne, BasPerX, BasPerY As Double

        DisBet = Distance(PntOne, PntTwo)
        If DisBet <= DisOne + DisTwo AndAlso DisBet >= Math.Abs(DisOne - DisTwo) Then
            Delx = PntTwo.X - PntOne.X
            Dely = PntTwo.Y - PntOne.Y

            TotLen = (DisOne * DisOne - DisTwo * DisTwo + DisBet * DisBet) / (2 * DisBet)

            BasPerX = PntOne.X + (Delx * TotLen / DisBet)
            BasPerY = PntOne.Y + (Dely * TotLen / DisBet)

            PerDisOne = Math.Sqrt((DisOne * DisOne) - (TotLen * TotLen))

            ' (-Dely, Delx) is the centre line turned counterclockwise, so SolPt1 lies left of
            ' PntOne→PntTwo and SolPt2 right, and for touching circles they coincide. Example:
            ' centres (0,0) and (8,0) with radii 5 give TotLen 4 and PerDisOne 3, so (4,3) and
            ' (4,-3).
            SolPt1 = New Point3d(BasPerX + ((-Dely) * (PerDisOne / DisBet)),
                                     BasPerY + (Delx * (PerDisOne / DisBet)), 0.0)
            SolPt2 = New Point3d(BasPerX - ((-Dely) * (PerDisOne / DisBet)),
                                     BasPerY - (Delx * (PerDisOne / DisBet)), 0.0)

            IntFla = True
        End If

        Return IntFla

    End Function
    '------------------------------------------------------------------
    Public Function PntIsOnLine(BegPnt As Point3d, EndPnt As Point3d, ChkPnt As Point3d, Optional AngFuz As Double = 0.01) As Boolean
        ' ChkPnt is on the segment when its azimuth from BegPnt matches the segment's under
        ' GenDouble.FuzzEqual with AngFuz, and it lies no farther from BegPnt than EndPnt does.
        ' The tolerance is an angle, so the allowed sideways offset grows with distance from
        ' BegPnt. A ChkPnt equal to BegPnt gets azimuth 0 from Azimuth.
        Dim PntIsO As Boolean = False

        If GenDouble.FuzzEqual(Azimuth(BegPnt, EndPnt), Azimuth(BegPnt, ChkPnt), AngFuz) AndAlso
           Distance(BegPnt, ChkPnt) <= Distance(BegPnt, EndPnt) Then
            PntIsO = True
        End If

        Return PntIsO
    End Function
    '------------------------------------------------------------------
    Public Function PntOnLine(BegPnt As Point3d, EndPnt As Point3d, HorDis As Double) As Point3d
        Dim BasPnt As Point3d
        Dim TotDis As Double
        Dim InnAza As Double

        ' Moves HorDis in plan from BegPnt toward EndPnt and interpolates Z by HorDis over the
        ' plan length. HorDis is not clamped, so a value past EndPnt or below zero extrapolates.
        ' Example: (0,0,10) to (0,100,20) with HorDis 25 gives (0,25,12.5).
        If Not PntEqual(BegPnt, EndPnt, False) Then
            InnAza = Azimuth(BegPnt, EndPnt)
            TotDis = Distance(BegPnt, EndPnt)

            BasPnt = PntPolar(BegPnt, InnAza, HorDis)

            Dim UsePct As Double = Distance(BegPnt, EndPnt)
            PntOnLine = New Point3d(BasPnt.X, BasPnt.Y, BegPnt.Z + (HorDis / UsePct) * (EndPnt.Z - BegPnt.Z))
        Else
            ' Points equal in plan have no azimuth, so X and Y stay put and Z moves HorDis up when
            ' EndPnt is higher and down otherwise.
            PntOnLine = New Point3d(BegPnt.X, BegPnt.Y, BegPnt.Z + IIf(EndPnt.Z > BegPnt.Z, HorDis, -HorDis))
        End If

    End Function
    '------------------------------------------------------------------
    <Extension()>
    Public Function PntPolar(BegPnt As Point3d, UseAzi As Double, Optional UseDis As Double = 1.0, Optional SetElv As Double = -Double.MaxValue) As Point3d
        Dim PntX As Double
        Dim PntY As Double
        Dim PntZ As Double

        ' UseAzi is an azimuth in degrees clockwise from +Y, so Y takes the cosine and X the sine:
        ' azimuth 90 at distance 2 moves 2 along +X. Leaving SetElv at its default of
        ' -Double.MaxValue keeps BegPnt.Z; any other value replaces it.
        PntY = BegPnt.Y + UseDis * Math.Cos(UseAzi * (Math.PI / 180))
        PntX = BegPnt.X + UseDis * Math.Sin(UseAzi * (Math.PI / 180))
        PntZ = IIf(SetElv > -Double.MaxValue, SetElv, BegPnt.Z)

        PntPolar = New Point3d(PntX, PntY, PntZ)
    End Function
    '------------------------------------------------------------------
    Public Function PntPerpendicular(BegPnt As Point3d, EndPnt As Point3d, PrjPnt As Point3d) As Point3d
        ' U is the cross product of PrjPnt - BegPnt with the line direction, over the squared plan
        ' length. Stepping U along the direction turned a quarter turn counterclockwise lands on
        ' the foot of the perpendicular from PrjPnt to the infinite line. Z is interpolated by the
        ' plan distance from BegPnt to the foot over the line's length. Example: (0,0,0)-(10,0,5)
        ' with PrjPnt (4,3) gives U -0.3, foot (4,0) and Z 2.
        Dim U As Double = ((EndPnt.Y - BegPnt.Y) *
                           (PrjPnt.X - BegPnt.X) -
                           (EndPnt.X - BegPnt.X) *
                           (PrjPnt.Y - BegPnt.Y)) /
                           (Math.Pow((EndPnt.Y - BegPnt.Y), 2) +
                            Math.Pow((EndPnt.X - BegPnt.X), 2))
        Dim X As Double = PrjPnt.X - U * (EndPnt.Y - BegPnt.Y)
        Dim Y As Double = PrjPnt.Y + U * (EndPnt.X - BegPnt.X)
        Dim Dis As Double = Distance(BegPnt, New Point3d(X, Y, 0.0))
        Dim Tot As Double = Distance(BegPnt, EndPnt)
        Dim Elv As Double = BegPnt.Z + (Dis / Tot) * (EndPnt.Z - BegPnt.Z)

        Return New Point3d(X, Y, Elv)
    End Function
    '------------------------------------------------------------------
    Public Function RayPlaneIntersect(RayPt1 As Point3d, RayPt2 As Point3d, TriPt1 As Point3d, TriPt2 As Point3d, TriPt3 As Point3d, ByRef RetPnt As Point3d) As Integer
        ' Intersects the line through RayPt1 and RayPt2 with the triangle's plane. The normal is
        ' the cross product of edges TriPt1→TriPt2 and TriPt1→TriPt3, passed to
        ' SupExtPoint3d.Normalize. DisD is the parameter along RayPt1→RayPt2 where the normal
        ' dotted with the point, plus DisC, is zero. A direction parallel to the plane returns 0
        ' and leaves RetPnt as passed.
        Dim InsTyp As Integer = 0
        Dim PlnEquX, PlnEquY, PlnEquZ As Double
        Dim UseX, UseY, UseZ As Double
        Dim DisC, DisD, DisDenom As Double

        ' Calculate the parameters for the plane
        PlnEquX = (TriPt2.Y - TriPt1.Y) * (TriPt3.Z - TriPt1.Z) - (TriPt2.Z - TriPt1.Z) * (TriPt3.Y - TriPt1.Y)
        PlnEquY = (TriPt2.Z - TriPt1.Z) * (TriPt3.X - TriPt1.X) - (TriPt2.X - TriPt1.X) * (TriPt3.Z - TriPt1.Z)
        PlnEquZ = (TriPt2.X - TriPt1.X) * (TriPt3.Y - TriPt1.Y) - (TriPt2.Y - TriPt1.Y) * (TriPt3.X - TriPt1.X)

        Dim NewPnt As New Point3d(PlnEquX, PlnEquY, PlnEquZ)
        SupExtPoint3d.Normalize(NewPnt)

        ' Calculate the position on the line that intersects the plane
        DisDenom = NewPnt.X * (RayPt2.X - RayPt1.X) + NewPnt.Y * (RayPt2.Y - RayPt1.Y) + NewPnt.Z * (RayPt2.Z - RayPt1.Z)
        If Math.Abs(DisDenom) > 0 Then
            DisC = -NewPnt.X * TriPt1.X - NewPnt.Y * TriPt1.Y - NewPnt.Z * TriPt1.Z
            ' Example: triangle (0,0,0), (1,0,0), (0,1,0) gives normal (0,0,1) and DisC 0. A ray
            ' from (0.2,0.2,5) to (0.2,0.2,-5) then gives DisDenom -10 and DisD 0.5, so RetPnt is
            ' (0.2,0.2,0).
            DisD = -(DisC + NewPnt.X * RayPt1.X + NewPnt.Y * RayPt1.Y + NewPnt.Z * RayPt1.Z) / DisDenom

            ' Calculate the intersection point
            UseX = RayPt1.X + DisD * (RayPt2.X - RayPt1.X)
            UseY = RayPt1.Y + DisD * (RayPt2.Y - RayPt1.Y)
            UseZ = RayPt1.Z + DisD * (RayPt2.Z - RayPt1.Z)

            RetPnt = New Point3d(UseX, UseY, UseZ)

            ' Return codes
            '   0=no intersection
            '   1=intersection is within the triangle
            '   2=intersection is outside the triangle
            If DisD < 0.0 Or DisD > 1.0 Then
                Dim SetFlg As Boolean = False
                Dim WchSid(0 To 2) As Integer

                WchSid(0) = SupExtPoint3d.WhichSide(RetPnt, TriPt1, TriPt2)
                WchSid(1) = SupExtPoint3d.WhichSide(RetPnt, TriPt2, TriPt3)
                WchSid(2) = SupExtPoint3d.WhichSide(RetPnt, TriPt3, TriPt1)

                If WchSid(1).Equals(WchSid(0)) AndAlso WchSid(2).Equals(WchSid(0)) Then
                    SetFlg = True
                ElseIf WchSid(0).Equals(0) OrElse WchSid(1).Equals(0) OrElse WchSid(2).Equals(0) Then
                    SetFlg = True
                End If

                InsTyp = IIf(SetFlg, 1, 2)
            Else
                Dim AngTot As Double
                Dim AniDeg As Double
                Dim DifDeg As Double
                Dim VecOne As Point3d
                Dim VecTwo As Point3d
                Dim VecThr As Point3d

                VecOne = New Point3d(TriPt1.X - UseX, TriPt1.Y - UseY, TriPt1.Z - UseZ)
                SupExtPoint3d.Normalize(VecOne)
                VecTwo = New Point3d(TriPt2.X - UseX, TriPt2.Y - UseY, TriPt2.Z - UseZ)
                SupExtPoint3d.Normalize(VecTwo)
                VecThr = New Point3d(TriPt3.X - UseX, TriPt3.Y - UseY, TriPt3.Z - UseZ)
                SupExtPoint3d.Normalize(VecThr)

                ' The three angles seen from a point inside the triangle, in its plane, sum to 360
                ' degrees. Outside, they sum to less. Each angle is taken from both the cross and the
                ' dot product, so a point on an edge (one angle of 180 degrees) sums to 360 as well.
                AngTot = VecOne.GetAsVector.GetAngleTo(VecTwo.GetAsVector) + VecTwo.GetAsVector.GetAngleTo(VecThr.GetAsVector) + VecThr.GetAsVector.GetAngleTo(VecOne.GetAsVector)
                AniDeg = AngTot * (180 / Math.PI)
                DifDeg = Math.Abs(AniDeg - 360.0)

                ' The angle sum must match 360 within 1e-8 degrees for code 1.
                If DifDeg > 0.00000001 Then
                    InsTyp = 2
                Else
                    InsTyp = 1
                End If
            End If
        End If

        Return InsTyp
    End Function
End Module
