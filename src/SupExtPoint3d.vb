Imports Teigha.Runtime
Imports Teigha.DatabaseServices
Imports Teigha.Geometry
Imports DotNetSupp

Public Module SupExtPoint3d

    Public Structure Point3dPair
        Public Item1 As Point3d
        Public Item2 As Point3d

        Public Sub New(ByVal PntOne As Point3d, ByVal PntTwo As Point3d)
            Item1 = PntOne
            Item2 = PntTwo
        End Sub

        Public Function Distance2D() As Double

            ' Plan distance only.
            Return SupExtMath.Distance(Item1, Item2, False)

        End Function
    End Structure

    ''' <summary>
    ''' Stored as Short starting at 1, so 0 is not a valid member.
    ''' </summary>
    Public Enum GradeMethod As Short
        Degree = 1
        Percent = 2
        ''' <summary>
        ''' Run per unit rise, as used by SetElevByGrade.
        ''' </summary>
        Ratio = 3
        Vertical = 4
    End Enum

    ''' <summary>
    ''' Compares this Point3d against the specified Point3d.
    ''' Returns 0 if equal, -1 if X,Y,Z are less, 1 if X,Y,Z are greater
    ''' </summary>
    ''' <param name="PntOne"></param>
    ''' <param name="PntTwo"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function CompareTo(ByVal PntOne As Point3d, ByVal PntTwo As Point3d) As Integer

        ' Lexicographic order: X first, then Y, then Z, with each step using GenDouble.Compare.
        CompareTo = GenDouble.Compare(PntOne.X, PntTwo.X)

        If CompareTo = 0 Then
            CompareTo = GenDouble.Compare(PntOne.Y, PntTwo.Y)
            If CompareTo = 0 Then
                CompareTo = GenDouble.Compare(PntOne.Z, PntTwo.Z)
            End If
        End If

    End Function

    ''' <summary>
    ''' Returns the distance between two points
    ''' </summary>
    ''' <param name="PriPnt"></param>
    ''' <param name="SecPnt"></param>
    ''' <param name="Use3D"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    <Extension()>
    Public Function DistanceTo(ByVal PriPnt As Point3d, ByVal SecPnt As Point3d, ByVal Use3D As Boolean) As Double

        Dim rntVal As Double = 0.0
        Dim calDX As Double = SecPnt.X - PriPnt.X
        Dim calDY As Double = SecPnt.Y - PriPnt.Y

        ' Plan distance unless Use3D is True.
        If Use3D = False Then
            rntVal = System.Math.Sqrt(calDY * calDY + calDX * calDX)
        Else
            Dim calDZ As Double = SecPnt.Z - PriPnt.Z
            rntVal = System.Math.Sqrt(calDY * calDY + calDX * calDX + calDZ * calDZ)
        End If

        Return rntVal

    End Function

    ''' <summary>
    ''' Returns the distance to a plane that passes through the specified begin, and end, and desired elevations
    ''' </summary>
    ''' <param name="BegPnt"></param>
    ''' <param name="EndPnt"></param>
    ''' <param name="DesElv"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function DistOnLine(ByVal BegPnt As Point3d, ByVal EndPnt As Point3d, ByVal DesElv As Double) As Double

        ' Horizontal distance from BegPnt at which a straight grade reaches DesElv. Example: Beg Z
        ' 10, End Z 20, plan length 50, DesElv 14 gives 50 * 0.4 = 20. The result is 0 when DesElv
        ' is outside or at either end elevation, or when the line is level.
        DistOnLine = 0.0

        Dim ovrDis As Double = DistanceTo(BegPnt, EndPnt, False)

        If EndPnt.Z > BegPnt.Z Then
            If DesElv > BegPnt.Z AndAlso DesElv < EndPnt.Z Then
                DistOnLine = ovrDis * ((DesElv - BegPnt.Z) / (EndPnt.Z - BegPnt.Z))
            End If
        ElseIf BegPnt.Z > EndPnt.Z Then
            If DesElv > EndPnt.Z AndAlso DesElv < BegPnt.Z Then
                ' Descending line, measured from the low end and then turned around. Beg Z 20, End
                ' Z 10, length 50, DesElv 14 gives 50 - 20 = 30.
                DistOnLine = ovrDis - ovrDis * ((DesElv - EndPnt.Z) / (BegPnt.Z - EndPnt.Z))
            End If
        End If

    End Function

    ''' <summary>
    ''' Returns a new Point3d with the elevation set to zero
    ''' </summary>
    ''' <param name="OrgPnt"></param>
    ''' <param name="NewElv"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    <Extension()>
    Public Function Flattened(ByVal OrgPnt As Point3d, Optional ByVal NewElv As Double = 0) As Point3d

        Return New Point3d(OrgPnt.X, OrgPnt.Y, NewElv)

    End Function

    ''' <summary>
    ''' Returns true if the specified points are equal taking into consideration
    ''' a fuzz factor set by the AppSupport class.
    ''' </summary>
    ''' <param name="PriPnt"></param>
    ''' <param name="SecPnt"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function FuzzEquals(ByVal PriPnt As Point3d, ByVal SecPnt As Point3d, Optional ByVal ConElv As Boolean = True) As Boolean

        ' Both points are rounded to AppSupport.AppPntDec decimals before comparing. The 1e-8
        ' tolerance only absorbs rounding noise, so in effect this is equality at that precision.
        FuzzEquals = SupExtMath.PntEqual(SupExtPoint3d.Rounded(PriPnt, AppSupport.AppPntDec), SupExtPoint3d.Rounded(SecPnt, AppSupport.AppPntDec), ConElv, 0.00000001)

    End Function

    ''' <summary>
    ''' Returns a point half way between the first and second points
    ''' </summary>
    ''' <param name="PriPnt"></param>
    ''' <param name="SecPnt"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    <Extension()>
    Public Function HalfWayTo(ByVal PriPnt As Point3d, ByVal SecPnt As Point3d) As Point3d

        'Calculate the distance between the points and not use the 3rd dimension.
        Dim useDis As Double = SupExtPoint3d.DistanceTo(PriPnt, SecPnt, False)

        ' Half of the plan distance, not the slope distance.
        Return SupExtMath.PntOnLine(PriPnt, SecPnt, useDis * 0.5)

    End Function

    ''' <summary>
    ''' Verifies that a point is "valid" in avoiding values at the limits of the double values used
    ''' </summary>
    ''' <param name="WrkPnt"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    <Extension()>
    Public Function IsValid(ByVal WrkPnt As Point3d) As Boolean

        IsValid = False

        ' Coordinates at or beyond 1e20 in magnitude are rejected.
        If Math.Abs(WrkPnt.X) < 10 ^ 20 AndAlso Math.Abs(WrkPnt.Y) < 10 ^ 20 AndAlso Math.Abs(WrkPnt.Z) < 10 ^ 20 Then
            ' The origin is rejected.
            IsValid = Not (WrkPnt.X = 0 AndAlso WrkPnt.Y = 0 AndAlso WrkPnt.Z = 0)
        End If

    End Function

    Public Sub Normalize(ByRef ChkPnt As Point3d)

        ' A zero-length vector makes calVal 0, and the divisions below then give NaN coordinates.
        Dim calVal As Double = System.Math.Pow(System.Math.Pow(ChkPnt.X, 2) + System.Math.Pow(ChkPnt.Y, 2) + System.Math.Pow(ChkPnt.Z, 2), 0.5)

        Dim newX As Double = ChkPnt.X / calVal
        Dim newY As Double = ChkPnt.Y / calVal
        Dim newZ As Double = ChkPnt.Z / calVal

        ChkPnt = New Point3d(newX, newY, newZ)

    End Sub

    ''' <summary>
    ''' Returns a new 3D point with a slight offset applied from random values
    ''' </summary>
    ''' <param name="OrgPnt"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function Nudged(ByVal OrgPnt As Point3d, Optional UseFac As Double = 0.0001) As Point3d

        Dim RndGen As New Random
        ' The offset lies in [0, UseFac * 10), so the default of 0.0001 allows up to 0.001.
        Dim offDis As Double = RndGen.NextDouble * UseFac * 10

        ' Direction depends on the clock: seconds 31 to 59 move +X and -Y, otherwise -X and +Y.
        ' Elevation is never changed.
        If Date.Now.Second > 30 Then
            Return New Point3d(GenDouble.Add(OrgPnt.X, offDis), GenDouble.Subtract(OrgPnt.Y, offDis), OrgPnt.Z)
        Else
            Return New Point3d(GenDouble.Subtract(OrgPnt.X, offDis), GenDouble.Add(OrgPnt.Y, offDis), OrgPnt.Z)
        End If

    End Function

    ''' <summary>
    ''' Returns a point a specified percent between the first and second points
    ''' </summary>
    ''' <param name="PriPnt"></param>
    ''' <param name="SecPnt"></param>
    ''' <param name="DisPer"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function PartWayTo(ByVal PriPnt As Point3d, ByVal SecPnt As Point3d, ByVal DisPer As Double) As Point3d

        'Calculate the distance between the points and not use the 3rd dimension.
        Dim useDis As Double = SupExtMath.Distance(PriPnt, SecPnt, False)

        ' DisPer is a fraction of the plan distance, so 0.25 on an 80 span is 20 along.
        Return SupExtMath.PntOnLine(PriPnt, SecPnt, useDis * DisPer)

    End Function

    ''' <summary>
    ''' Returns a point some longitudinal and lateral offset from a line (on the left side)
    ''' </summary>
    ''' <param name="PriPnt"></param>
    ''' <param name="SecPnt"></param>
    ''' <param name="UseDis"></param>
    ''' <param name="OfsDis"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function PointLeft(ByVal PriPnt As Point3d, ByVal SecPnt As Point3d, ByVal UseDis As Double, ByVal OfsDis As Double) As Point3d

        'Grab the point at the desired location
        PointLeft = SupExtMath.PntPolar(PriPnt, SupExtMath.Azimuth(PriPnt, SecPnt), UseDis, Double.MinValue)

        'Grab the point at the desired offset left of the first point
        PointLeft = SupExtMath.PntPolar(PointLeft, SupExtMath.Azimuth(PriPnt, SecPnt) + 270, OfsDis, Double.MinValue)

        'Set the elevation of the point to the corresponding location
        SetElevAbsolute(PointLeft, PriPnt.Z + ((SecPnt.Z - PriPnt.Z) * (UseDis / SupExtPoint3d.DistanceTo(PriPnt, SecPnt, False))))

    End Function

    ''' <summary>
    ''' Returns a point some longitudinal and lateral offset from a line (on the right side)
    ''' </summary>
    ''' <param name="PriPnt"></param>
    ''' <param name="SecPnt"></param>
    ''' <param name="UseDis"></param>
    ''' <param name="OfsDis"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function PointRight(ByVal PriPnt As Point3d, ByVal SecPnt As Point3d, ByVal UseDis As Double, ByVal OfsDis As Double) As Point3d

        'Grab the point at the desired location
        PointRight = SupExtMath.PntPolar(PriPnt, SupExtMath.Azimuth(PriPnt, SecPnt), UseDis, Double.MinValue)

        'Grab the point at the desired offset right of the first point
        PointRight = SupExtMath.PntPolar(PointRight, SupExtMath.Azimuth(PriPnt, SecPnt) + 90, OfsDis, Double.MinValue)

        'Set the elevation of the point to the corresponding location
        SetElevAbsolute(PointRight, PriPnt.Z + ((SecPnt.Z - PriPnt.Z) * (UseDis / SupExtPoint3d.DistanceTo(PriPnt, SecPnt, False))))

    End Function

    ''' <summary>
    ''' Returns a new point at the specified distance toward the second point
    ''' </summary>
    ''' <param name="PriPnt"></param>
    ''' <param name="SecPnt"></param>
    ''' <param name="UseDis"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function PointTo(ByVal PriPnt As Point3d, ByVal SecPnt As Point3d, ByVal UseDis As Double) As Point3d

        Return PointPolar(PriPnt, SupExtMath.Azimuth(PriPnt, SecPnt), UseDis)

    End Function

    ''' <summary>
    ''' Returns a point that is a specified distance away from the reference point at a specified azimuth
    ''' </summary>
    ''' <param name="BegPnt"></param>
    ''' <param name="UseAzi"></param>
    ''' <param name="UseDis"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function PointPolar(ByVal BegPnt As Point3d, ByVal UseAzi As Double, ByVal UseDis As Double) As Point3d

        'Calculate the azimuth by the X and Y coordinates And the distance and autocad's menu azimuth (CCW 90 degrees).
        'X= start X + (Cos(CAD Azi * Pi / 180) * Distance)
        'Y= start Y + (Sin(CAD Azi * Pi / 180) * Distance)
        Dim cnvY As Double = BegPnt.Y + (UseDis * Math.Cos(UseAzi * Math.PI / 180.0))
        ' Azimuth is measured clockwise from +Y. Azimuth 0 moves north (+Y) and 90 moves east
        ' (+X): 90 at distance 10 from (0,0) gives (10, 0).
        Dim cnvX As Double = BegPnt.X + (UseDis * Math.Sin(UseAzi * Math.PI / 180.0))
        ' Elevation is carried over unchanged; only the plan position moves.
        Dim cnvZ As Double = BegPnt.Z

        Return New Point3d(cnvX, cnvY, cnvZ)

    End Function

    ''' <summary>
    ''' Returns a point rounded to the specified number of decimal places
    ''' </summary>
    ''' <param name="OrgPnt"></param>
    ''' <param name="NumDec"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function Rounded(ByVal OrgPnt As Point3d, Optional NumDec As Integer = 2) As Point3d

        ' Math.Round rounds halves to even by default.
        Dim newX As Double = Math.Round(OrgPnt.X, NumDec)
        Dim newY As Double = Math.Round(OrgPnt.Y, NumDec)
        Dim newZ As Double = Math.Round(OrgPnt.Z, NumDec)

        Return New Point3d(newX, newY, newZ)

    End Function

    ''' <summary>
    ''' Returns a point that has been scaled from a BasPnt by the specified factor in each of the three
    ''' </summary>
    ''' <param name="PrcPnt"></param>
    ''' <param name="BasPnt"></param>
    ''' <param name="SclFac"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    <Extension()>
    Public Function ScaleBy(ByVal PrcPnt As Point3d, ByVal BasPnt As Point3d, ByVal SclFac As Scale3d) As Point3d

        'Get the distance away from the base point
        Dim newX As Double = (PrcPnt.X - BasPnt.X) * SclFac.X
        Dim newY As Double = (PrcPnt.Y - BasPnt.Y) * SclFac.Y
        Dim newZ As Double = (PrcPnt.Z - BasPnt.Z) * SclFac.Z

        ' Per-axis scale about BasPnt. (12, 4, 0) about (10, 0, 0) by 2 gives (14, 8, 0).
        Return New Point3d(BasPnt.X + newX, BasPnt.Y + newY, BasPnt.Z + newZ)

    End Function

    ''' <summary>
    ''' Parses a string to update the CnvPnt variable using the actual point.
    ''' </summary>
    ''' <param name="CnvPnt"></param>
    ''' <param name="StrVal"></param>
    ''' <remarks></remarks>
    Public Sub SetByString(ByRef CnvPnt As Point3d, ByVal StrVal As String)

        'Parse the string for the three values that should be dilineated with commas.
        Dim parLst As New List(Of String)(StrVal.Split(","c))

        ' Any count other than 2 or 3 leaves CnvPnt unchanged. CDbl parses with the current
        ' culture and throws on text that is not numeric.
        If parLst.Count = 2 Then
            CnvPnt = New Point3d(CDbl(parLst(0)), CDbl(parLst(1)), 0)
        ElseIf parLst.Count = 3 Then
            CnvPnt = New Point3d(CDbl(parLst(0)), CDbl(parLst(1)), CDbl(parLst(2)))
        End If

    End Sub

    ''' <summary>
    ''' Returns a point with an absolute elevation
    ''' </summary>
    ''' <param name="WrkPnt"></param>
    ''' <param name="NewElv"></param>
    ''' <remarks></remarks>
    <Extension()>
    Public Sub SetElevAbsolute(ByRef WrkPnt As Point3d, ByVal NewElv As Double)

        WrkPnt = New Point3d(WrkPnt.X, WrkPnt.Y, NewElv)

    End Sub

    ''' <summary>
    ''' Updates the specified point's elevation to the corresponding location between points at the specified grade
    ''' </summary>
    ''' <param name="WrkPnt"></param>
    ''' <param name="PriPnt"></param>
    ''' <param name="SecPnt"></param>
    ''' <remarks></remarks>
    <Extension()>
    Public Sub SetElevOnGrade(ByRef WrkPnt As Point3d, ByVal PriPnt As Point3d, ByVal SecPnt As Point3d)

        Dim chgElv As Double = SecPnt.Z - PriPnt.Z
        Dim ovrDis As Double = DistanceTo(PriPnt, SecPnt, False)
        Dim cheDis As Double = DistanceTo(PriPnt, WrkPnt, False)
        ' Interpolates by plan distance from PriPnt. Pri Z 100, Sec Z 110, length 50 and a point
        ' 20 away give 104. Points beyond SecPnt extrapolate, and coincident Pri and Sec divide by
        ' zero.
        Dim onlElv As Double = PriPnt.Z + (chgElv * (cheDis / ovrDis))

        WrkPnt = New Point3d(WrkPnt.X, WrkPnt.Y, onlElv)

    End Sub

    ''' <summary>
    ''' Updates the specified point's elevation to the corresponding location between points at the specified grade
    ''' </summary>
    ''' <param name="WrkPnt"></param>
    ''' <param name="RefPnt"></param>
    ''' <param name="GrdVal"></param>
    ''' <param name="GrdMth"></param>
    ''' <remarks></remarks>
    Public Sub SetElevByGrade(ByRef WrkPnt As Point3d, ByVal RefPnt As Point3d, ByVal GrdVal As Double, ByVal GrdMth As SupExtPoint3d.GradeMethod)

        ' Run is the unsigned plan distance from RefPnt. Points on either side of RefPnt rise or
        ' fall the same way for the same grade.
        Dim onlDis As Double = DistanceTo(RefPnt, WrkPnt, False)
        Dim useElv As Double = RefPnt.Z

        Select Case GrdMth

            Case SupExtPoint3d.GradeMethod.Degree
                ' Example: 45 degrees over 10 adds 10 * tan(45) = 10.
                useElv += onlDis * Math.Tan(GenDouble.ToRadians(GrdVal))

            Case SupExtPoint3d.GradeMethod.Percent
                ' GrdVal is a percent: 2 over 50 adds 1.
                useElv += onlDis * (GrdVal / 100.0)

            Case SupExtPoint3d.GradeMethod.Ratio
                ' GrdVal is run per unit rise: 4 over 20 adds 5. A GrdVal of 0 divides by zero.
                useElv += onlDis / GrdVal

            Case SupExtPoint3d.GradeMethod.Vertical
                ' Adds GrdVal as a fixed rise, ignoring distance.
                useElv += GrdVal

        End Select

        ' A method outside the enum leaves the elevation at RefPnt.Z.
        WrkPnt = New Point3d(WrkPnt.X, WrkPnt.Y, useElv)

    End Sub

    ''' <summary>
    ''' Returns a point with the elevation adjusted by a defined amount
    ''' </summary>
    ''' <param name="WrkPnt"></param>
    ''' <param name="ElvDif"></param>
    ''' <remarks></remarks>
    Public Sub SetElevRelative(ByRef WrkPnt As Point3d, ByVal ElvDif As Double)

        WrkPnt = New Point3d(WrkPnt.X, WrkPnt.Y, WrkPnt.Z + ElvDif)

    End Sub

    ''' <summary>
    ''' Subtracts the subtracting point from this point
    ''' </summary>
    ''' <param name="SubPnt"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function Subtract(ByRef WrkPnt As Point3d, SubPnt As Point3d) As Point3d

        ' The result is written back through WrkPnt.
        WrkPnt = New Point3d(WrkPnt.X - SubPnt.X, WrkPnt.Y - SubPnt.Y, WrkPnt.Z - SubPnt.Z)
        Return WrkPnt

    End Function

    ''' <summary>
    ''' Returns a point a specified distance west from a point.
    ''' </summary>
    ''' <param name="PriPnt"></param>
    ''' <param name="OfsDis"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    <Extension()>
    Public Function West(ByVal PriPnt As Point3d, ByVal OfsDis As Double) As Point3d

        Return New Point3d(PriPnt.X - OfsDis, PriPnt.Y, PriPnt.Z)

    End Function

    ''' <summary>
    ''' Returns a point a specified distance east from a point.
    ''' </summary>
    ''' <param name="PriPnt"></param>
    ''' <param name="OfsDis"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    <Extension()>
    Public Function East(ByVal PriPnt As Point3d, ByVal OfsDis As Double) As Point3d

        Return New Point3d(PriPnt.X + OfsDis, PriPnt.Y, PriPnt.Z)

    End Function

    ''' <summary>
    ''' Returns a point a specified distance north from a point.
    ''' </summary>
    ''' <param name="PriPnt"></param>
    ''' <param name="OfsDis"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    <Extension()>
    Public Function North(ByVal PriPnt As Point3d, ByVal OfsDis As Double) As Point3d

        Return New Point3d(PriPnt.X, PriPnt.Y + OfsDis, PriPnt.Z)

    End Function

    ''' <summary>
    ''' Returns a point a specified distance south from a point.
    ''' </summary>
    ''' <param name="PriPnt"></param>
    ''' <param name="OfsDis"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    <Extension()>
    Public Function South(ByVal PriPnt As Point3d, ByVal OfsDis As Double) As Point3d

        Return New Point3d(PriPnt.X, PriPnt.Y - OfsDis, PriPnt.Z)

    End Function

    ''' <summary>
    ''' Returns a point a specified distance up from a point.
    ''' </summary>
    ''' <param name="PriPnt"></param>
    ''' <param name="OfsDis"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    <Extension()>
    Public Function Up(ByVal PriPnt As Point3d, ByVal OfsDis As Double) As Point3d

        Return New Point3d(PriPnt.X, PriPnt.Y, PriPnt.Z + OfsDis)

    End Function

    ''' <summary>
    ''' Returns a point a specified distance down from a point.
    ''' </summary>
    ''' <param name="PriPnt"></param>
    ''' <param name="OfsDis"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    <Extension()>
    Public Function Down(ByVal PriPnt As Point3d, ByVal OfsDis As Double) As Point3d

        Return New Point3d(PriPnt.X, PriPnt.Y, PriPnt.Z - OfsDis)

    End Function

    ''' <summary>
    ''' Returns the slope from the first point toward the second.
    ''' </summary>
    ''' <param name="PriPnt"></param>
    ''' <param name="SecPnt"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    <Extension()>
    Public Function SlopeTo(ByVal PriPnt As Point3d, ByVal SecPnt As Point3d) As Double

        'Set the initial value to zero
        SlopeTo = 0.0

        'Get the difference in elevation
        Dim chgElv As Double = SecPnt.Z - PriPnt.Z
        Dim ovrDis As Double = DistanceTo(PriPnt, SecPnt, False)

        ' Rise over run as a decimal, so 1 over a plan distance of 50 gives 0.02. Points
        ' coincident in plan give 0.
        If ovrDis > 0.0 And chgElv <> 0.0 Then
            SlopeTo = chgElv / ovrDis
        End If

    End Function

    ''' <summary>
    ''' Returns a 2D point from a 3D point
    ''' </summary>
    ''' <param name="CnvPnt"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    <Extension()>
    Public Function To2D(ByVal CnvPnt As Point3d) As Point2d

        Return New Point2d(CnvPnt.X, CnvPnt.Y)

    End Function

    ''' <summary>
    ''' Returns a string from a point from its X and Y values
    ''' </summary>
    ''' <param name="CnvPnt"></param>
    ''' <param name="FmtStr"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    <Extension()>
    Public Function ToStringXY(ByVal CnvPnt As Point3d, Optional FmtStr As String = "") As String

        ' An empty FmtStr gives default formatting. Numbers take a decimal point in any culture,
        ' so a decimal comma cannot clash with the comma separator.
        Return CnvPnt.X.ToString(FmtStr, System.Globalization.CultureInfo.InvariantCulture) & "," & CnvPnt.Y.ToString(FmtStr, System.Globalization.CultureInfo.InvariantCulture)

    End Function

    ''' <summary>
    ''' Returns a string from a point from its X, Y and Z values
    ''' </summary>
    ''' <param name="CnvPnt"></param>
    ''' <param name="FmtStr"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    <Extension()>
    Public Function ToStringXYZ(ByVal CnvPnt As Point3d, Optional FmtStr As String = "") As String

        Return CnvPnt.X.ToString(FmtStr, System.Globalization.CultureInfo.InvariantCulture) & "," & CnvPnt.Y.ToString(FmtStr, System.Globalization.CultureInfo.InvariantCulture) & "," & CnvPnt.Z.ToString(FmtStr, System.Globalization.CultureInfo.InvariantCulture)

    End Function

    ''' <summary>
    ''' Returns a string from a point for the Y and X values
    ''' </summary>
    ''' <param name="CnvPnt"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    <Extension()>
    Public Function ToStringYX(ByVal CnvPnt As Point3d) As String

        ' Y comes first in the output.
        Return CnvPnt.Y.ToString(System.Globalization.CultureInfo.InvariantCulture) & "," & CnvPnt.X.ToString(System.Globalization.CultureInfo.InvariantCulture)

    End Function

    ''' <summary>
    ''' Determines which side of a line the specified point is on
    ''' </summary>
    ''' <param name="ChkPnt"></param>
    ''' <param name="BegPnt"></param>
    ''' <param name="EndPnt"></param>
    ''' <returns></returns>
    ''' <remarks>
    ''' -1 is left, 0 On line, 1 is right, 2 is same as segment's start point
    ''' </remarks>
    Public Function WhichSide(ByVal ChkPnt As Point3d, ByVal BegPnt As Point3d, ByVal EndPnt As Point3d) As Integer

        'Calculate the determinate from the corresponding locations of the start and end points of the line.
        Dim chkDet As Double = (ChkPnt.Y - BegPnt.Y) * (EndPnt.X - BegPnt.X) - (EndPnt.Y - BegPnt.Y) * (ChkPnt.X - BegPnt.X)

        'Since the vertical scale is not the same as the horizontal scale
        'it is possible to have an azimuth between the checking point differ
        'by as much as 8 degrees from the beginning and end points that
        'are up and down. To remedy this, the determinates are used to
        'provide a fuzz factor (in area between) when determinates are small.
        If chkDet > 0 Then
            ' Determinant sign test. With Beg (0,0), End (10,0) and Chk (5,1) the value is 1 * 10
            ' - 0 * 5 = 10, which is positive, so the point is to the left. The on-line branch
            ' runs only for an exactly zero determinant.
            WhichSide = -1
        ElseIf chkDet = 0 Then

            ' Collinear case. The azimuth comparison tells whether the point lies ahead of BegPnt
            ' or behind it.
            Dim wrkAzi As Double = SupExtMath.Azimuth(BegPnt, EndPnt)
            Dim chkAzi As Double = SupExtMath.Azimuth(BegPnt, ChkPnt)

            If GenDouble.FuzzEqual(wrkAzi, chkAzi, 0.001) Then
                ' Ahead of BegPnt: 0 while within the segment's plan length, 2 once past EndPnt.
                If SupExtPoint3d.DistanceTo(BegPnt, ChkPnt, False) <= SupExtPoint3d.DistanceTo(BegPnt, EndPnt, False) Then
                    WhichSide = 0
                Else
                    WhichSide = 2
                End If
            Else
                ' Behind BegPnt, measured from EndPnt: anything farther than the segment length is
                ' outside the segment and gives 2.
                If SupExtPoint3d.DistanceTo(EndPnt, ChkPnt, False) <= SupExtPoint3d.DistanceTo(EndPnt, BegPnt, False) Then
                    WhichSide = 0
                Else
                    WhichSide = 2
                End If
            End If

        Else
            WhichSide = 1
        End If

    End Function

    ''' <summary>
    ''' Returns a list collection of points based on an array
    ''' </summary>
    ''' <param name="PntArr"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function ToList(ByVal PntArr() As Point3d) As List(Of Point3d)

        Dim newLst As New List(Of Point3d)
        For Each wrkPnt As Point3d In PntArr
            newLst.Add(wrkPnt)
        Next

        Return newLst

    End Function

    ''' <summary>
    ''' Signed plan area by the trapezoid form of the shoelace formula. Each edge adds (x2 - x1) *
    ''' (y2 + y1) / 2. Clockwise rings give a positive value and counterclockwise rings a negative
    ''' one: (0,0),(1,0),(1,1),(0,1) gives -1. Fewer than three points gives 0.
    ''' </summary>
    Public Function Area(ChkLst As List(Of Point3d)) As Double

        Area = 0
        If ChkLst.Count >= 3 Then

            Dim usePts As New List(Of Point3d)(ChkLst.ToArray)

            'Make sure we do not repeat a point in the area calculation
            If SupExtMath.PntEqual(usePts(usePts.Count - 1), usePts(0), False, 0.00000001) Then
                ' The ring closes itself by index wrap below, so a repeated closing point would
                ' add a zero-length edge.
                usePts.RemoveAt(usePts.Count - 1)
            End If

            For cnt = 0 To usePts.Count - 1
                ' IIf evaluates both branches and returns Object. The value is converted back to
                ' Integer here.
                Dim nxt As Integer = IIf(cnt < usePts.Count - 1, cnt + 1, 0)
                Area += (usePts(nxt).X - usePts(cnt).X) * (usePts(nxt).Y + usePts(cnt).Y) / 2.0
            Next

        End If

    End Function

    ''' <summary>
    ''' Returns the average point from the specified list
    ''' </summary>
    ''' <param name="PntLst"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function Average(ByVal PntLst As List(Of Point3d)) As Point3d

        Dim sumX, sumY, sumZ As Double

        'Collect the sums of the respective values
        For Each wrkPnt As Point3d In PntLst
            sumX += wrkPnt.X
            sumY += wrkPnt.Y
            sumZ += wrkPnt.Z
        Next

        'Find the averages
        sumX = (sumX / GenInteger.ToDouble(PntLst.Count))
        ' An empty list gives 0 / 0, so all three coordinates are NaN.
        sumY = (sumY / GenInteger.ToDouble(PntLst.Count))
        sumZ = (sumZ / GenInteger.ToDouble(PntLst.Count))

        'Return the average Point3d
        Return New Point3d(sumX, sumY, sumZ)

    End Function

    ''' <summary>
    ''' Returns bisectors for each point in the list.
    ''' </summary>
    ''' <param name="PntLst"></param>
    ''' <param name="VecLen"></param>
    ''' <param name="ClkWis"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function Bisectors(ByVal PntLst As List(Of Point3d), ByVal VecLen As Double, Optional ByVal ClkWis As Boolean = True) As List(Of Segment)

        Dim retBis As New List(Of Segment)

        For pntCnt = 0 To PntLst.Count - 1

            Dim backAzi, frntAzi As Double
            backAzi = 0.0
            frntAzi = 0.0

            'Determine the azimuths
            If pntCnt < PntLst.Count - 1 Then
                ' The bisector runs between the back and front legs. End points have one
                ' neighbour, so the missing leg is the reverse of the other.
                frntAzi = SupExtMath.Azimuth(PntLst(pntCnt), PntLst(pntCnt + 1))
                If pntCnt = 0 Then
                    backAzi = frntAzi + 180.0
                Else
                    backAzi = SupExtMath.Azimuth(PntLst(pntCnt), PntLst(pntCnt - 1))
                End If
            Else
                backAzi = SupExtMath.Azimuth(PntLst(pntCnt), PntLst(pntCnt - 1))
                frntAzi = backAzi + 180.0
            End If

            'Determine the points at the azimuths for calculating the bisector from
            Dim backPol As Point3d = SupExtMath.PntPolar(PntLst(pntCnt), backAzi, 1.0, Double.MinValue)
            ' Unit-distance points fix the two leg directions for AzimuthMiddle.
            Dim frntPol As Point3d = SupExtMath.PntPolar(PntLst(pntCnt), frntAzi, 1.0, Double.MinValue)

            'Calculate the middle azimuth and create the vector
            Dim midAzi As Double = SupExtMath.AzimuthMiddle(PntLst(pntCnt), backPol, frntPol, ClkWis)
            Dim newSeg As New Segment
            newSeg.BegPnt = PntLst(pntCnt)
            ' Each segment starts on its source point and has length VecLen.
            newSeg.EndPnt = SupExtMath.PntPolar(newSeg.BegPnt, midAzi, VecLen, Double.MinValue)

            retBis.Add(newSeg)

        Next

        Return retBis

    End Function

    Public Enum CentroidMethod As Short
        Average
        Median
        Standard
        HalfExtents
        AlwaysInside
    End Enum

    ''' <summary>
    ''' Returns the centroid from the specified list of points. Nothing is returned if the list is empty.
    ''' </summary>
    ''' <param name="ChkLst"></param>
    ''' <param name="CalMth"></param>
    ''' <returns>Returns the average point from the specified list</returns>
    ''' <remarks></remarks>
    Public Function Centroid(ByVal ChkLst As List(Of Point3d), Optional ByVal CalMth As CentroidMethod = CentroidMethod.Standard) As Point3d

        ' Point3d is a structure, so an empty list returns the origin.
        Centroid = New Point3d

        If ChkLst.Count > 0 Then

            Dim usePts As New List(Of Point3d)(ChkLst.ToArray)

            If usePts.Count = 1 Then

                Centroid = usePts(0)

            ElseIf usePts.Count = 2 Then

                ' Two points give the plan midpoint.
                Centroid = HalfWayTo(usePts(0), usePts(1))

            Else

                Dim wrkExt As Extents3d = Extents(ChkLst)

                Dim sumX, sumY, sumZ As Double

                ' A closing duplicate would be counted twice in the sums and means.
                If SupExtMath.PntEqual(usePts(usePts.Count - 1), usePts(0), False, 0.00000001) Then
                    usePts.RemoveAt(usePts.Count - 1)
                End If

                Select Case CalMth

                    Case CentroidMethod.Average
                        'Collect the sums of the respective values
                        For Each wrkPnt As Point3d In usePts
                            sumY += wrkPnt.Y
                            sumX += wrkPnt.X
                            sumZ += wrkPnt.Z
                        Next

                        sumY = (sumY / GenInteger.ToDouble(usePts.Count))
                        sumX = (sumX / GenInteger.ToDouble(usePts.Count))
                        sumZ = (sumZ / GenInteger.ToDouble(usePts.Count))

                        Centroid = New Point3d(sumX, sumY, sumZ)

                    Case CentroidMethod.Median

                        Dim lstY As New List(Of Double)
                        Dim lstX As New List(Of Double)
                        Dim lstZ As New List(Of Double)

                        'Collect the respective values
                        For Each wrkPnt As Point3d In usePts
                            lstY.Add(wrkPnt.Y)
                            lstX.Add(wrkPnt.X)
                            lstZ.Add(wrkPnt.Z)
                        Next

                        ' Per-axis medians, so the result need not be one of the input points.
                        Centroid = New Point3d(GenDouble.Median(lstX), GenDouble.Median(lstY), GenDouble.Median(lstZ))

                    Case CentroidMethod.Standard

                        ' Shift every vertex so the extents' minimum corner becomes the origin.
                        ' Cross products stay small with large survey coordinates, and every
                        ' shifted X is non-negative, which the sign fix below relies on.
                        Dim calPts As New List(Of Point3d)
                        For Each wrkPT As Point3d In usePts
                            calPts.Add(New Point3d(wrkPT.X - wrkExt.MinPoint.X, wrkPT.Y - wrkExt.MinPoint.Y, wrkPT.Z - wrkExt.MinPoint.Z))
                        Next

                        Dim pltArea, posX, posY, posZ As Double
                        ' The area comes from the unshifted list. Area is unchanged by
                        ' translation, but its sign follows Area's convention: negative for
                        ' counterclockwise rings.
                        pltArea = SupExtPoint3d.Area(ChkLst)
                        usePts = New List(Of Point3d)(calPts.ToArray)

                        'Calculate the plot center position first.
                        For cnt As Integer = 0 To usePts.Count - 1
                            ' Wraps to index 0 for the last vertex. The closing duplicate was
                            ' removed above, so the last edge runs back to the first vertex.
                            Dim nxtPos As UInteger = IIf(cnt < usePts.Count - 1, cnt + 1, 0)
                            ' Shoelace cross term x1*y2 - x2*y1. Each edge's contribution to the
                            ' centroid sums is weighted by it.
                            Dim wrkFac As Double = ((usePts(cnt).X * usePts(nxtPos).Y) - (usePts(nxtPos).X * usePts(cnt).Y))
                            posX += ((usePts(cnt).X + usePts(nxtPos).X) * wrkFac)
                            posY += ((usePts(cnt).Y + usePts(nxtPos).Y) * wrkFac)
                            ' Z is averaged with the same plan-area weights, so it is an
                            ' area-weighted elevation rather than a true 3D centroid.
                            posZ += ((usePts(cnt).Z + usePts(nxtPos).Z) * wrkFac)
                        Next

                        'Divide the center position by 6 times the area and compensate for sign.
                        posY /= (6 * pltArea)
                        ' A zero area (all points collinear) divides by zero and yields non-finite
                        ' coordinates.
                        posX /= (6 * pltArea)
                        posZ /= (6 * pltArea)

                        ' Shifted coordinates are all >= 0, so the true centroid X is too. A
                        ' negative result means Area's sign disagrees with the cross-term sum, and
                        ' all three are flipped. Example: unit square (0,0),(1,0),(1,1),(0,1)
                        ' gives posX sum 3 and area -1, so 3 / -6 = -0.5, flipped to 0.5.
                        If posX < 0 Then
                            posX = -posX
                            posY = -posY
                            posZ = -posZ
                        End If

                        'Remove the area and adjust to populate with data
                        posY += wrkExt.MinPoint.Y
                        ' Undo the shift applied before the sums.
                        posX += wrkExt.MinPoint.X
                        posZ += wrkExt.MinPoint.Z

                        Centroid = New Point3d(posX, posY, posZ)

                    Case CentroidMethod.HalfExtents
                        Centroid = SupExtExtents3d.Center(wrkExt)

                    Case CentroidMethod.AlwaysInside

                        ' The extents centre is used when it lies inside the ring (edges count).
                        Dim cenPnt As Point3d = SupExtExtents3d.Center(wrkExt)
                        'Check if the extents center is already inside, if not, make it so...
                        If Not SupExtMath.PntInPoly(cenPnt, wrkExt, ChkLst, True) Then

                            usePts = Closed(usePts, True)

                            'Assign default west and east extent points for intersection checking
                            Dim westPnt As New Point3d(cenPnt.X - (SupExtExtents3d.Width(wrkExt) * 0.5), cenPnt.Y, cenPnt.Z)
                            ' The west and east probes reach exactly to the extents' sides from
                            ' the centre.
                            Dim eastPnt As New Point3d(cenPnt.X + (SupExtExtents3d.Width(wrkExt) * 0.5), cenPnt.Y, cenPnt.Z)
                            'Find the interesctions of these two
                            Dim intPts As List(Of Point3d) = Intersects(usePts, cenPnt, westPnt)
                            'Don't bother with east if west finds two other points
                            If intPts.Count <> 2 Then
                                intPts = Intersects(usePts, cenPnt, eastPnt)
                            End If

                            ' Exactly two crossings are needed to take their midpoint; otherwise
                            ' the extents centre is kept.
                            If intPts.Count = 2 Then
                                'Triangle should always be in the exteriorish point.
                                cenPnt = SupExtPoint3d.HalfWayTo(intPts(0), intPts(1))
                            End If

                        End If

                        ' Elevation is always 0 for this method.
                        Centroid = New Point3d(cenPnt.X, cenPnt.Y, 0)

                End Select

            End If

        End If

    End Function

    ''' <summary>
    ''' Returns a polyline vertex list
    ''' </summary>
    ''' <param name="ChkLst"></param>
    ''' <param name="SetCls"></param>
    ''' <param name="ErrDis"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    <Extension()>
    Public Function Closed(ByVal ChkLst As List(Of Point3d), ByVal SetCls As Boolean, Optional ByVal ErrDis As Double = 0.00000001) As List(Of Point3d)

        Dim useLst As New List(Of Point3d)(ChkLst.ToArray)

        If SetCls = True Then
            ' Ends are compared in plan only, within ErrDis. An empty list throws.
            If SupExtMath.PntEqual(SupExtPoint3d.Last(useLst), SupExtPoint3d.First(useLst), False, ErrDis) = False Then
                ' Closing appends a copy of the first point rather than snapping the last one.
                useLst.Add(useLst(0))
            End If
        ElseIf SetCls = False Then
            If SupExtMath.PntEqual(SupExtPoint3d.Last(useLst), SupExtPoint3d.First(useLst), False, ErrDis) = True Then
                useLst.RemoveAt(useLst.Count - 1)
            End If
        End If

        Return useLst

    End Function

    ''' <summary>
    ''' Returns true if the specified list contains the specified point within a range of fuzz value
    ''' </summary>
    ''' <param name="PntLst"></param>
    ''' <param name="ChkPnt"></param>
    ''' <param name="FuzVal"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function Contains(ByVal PntLst As List(Of Point3d), ByVal ChkPnt As Point3d, ByVal FuzVal As Double) As Boolean

        Contains = False

        For Each wrkPnt As Point3d In PntLst
            ' Per-axis box test with strict bounds, Z included, not a radius.
            If Math.Abs(wrkPnt.X - ChkPnt.X) < FuzVal AndAlso Math.Abs(wrkPnt.Y - ChkPnt.Y) < FuzVal AndAlso Math.Abs(wrkPnt.Z - ChkPnt.Z) < FuzVal Then
                Return True
            End If
        Next

    End Function

    ''' <summary>
    ''' Returns points from the primary list in the secondary list that match by X and Y values
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function Contains(ByVal PriLst As List(Of Point3d), ByVal SecLst As List(Of Point3d)) As List(Of Point3d)

        Contains = New List(Of Point3d)
        For Each chkPnt As Point3d In PriLst
            ' All three coordinates must be within 1e-8.
            If Contains(SecLst, chkPnt, 0.00000001) = True Then
                Contains.Add(chkPnt)
            End If
        Next

    End Function

    ''' <summary>
    ''' Adds the specified point to the specified list of points
    ''' </summary>
    ''' <param name="WrkLst"></param>
    ''' <param name="ChkPnt"></param>
    ''' <remarks></remarks>
    <Extension()>
    Public Sub CheckAdd(ByRef WrkLst As List(Of Point3d), ByVal ChkPnt As Point3d)

        ' The duplicate test is Point3d equality, with no fuzz value of its own.
        If WrkLst.IndexOf(ChkPnt) = -1 Then
            WrkLst.Add(ChkPnt)
        End If

    End Sub

    ''' <summary>
    ''' Returns true if the area calculated for the points in a clockwise manner
    ''' </summary>
    ''' <param name="PntLst"></param>
    ''' <returns>Returns true if the points are clockwise and false if counterclockwise</returns>
    ''' <remarks></remarks>
    <Extension()>
    Public Function Clockwise(ByVal PntLst As List(Of Point3d)) As Boolean

        'Initialize return value
        Clockwise = False
        ' Same edge sum as Area, with an explicit closing point. A positive sum means clockwise.
        ' Fewer than three points return False.
        Dim calVal As Double = 0.0

        'Only do the following if there's three or more points in the list
        If PntLst.Count > 2 Then

            Dim usePts() As Point3d = PntLst.ToArray
            ' Appends a copy of the first point so the loop covers the closing edge.
            ReDim Preserve usePts(UBound(usePts) + 1)
            usePts(UBound(usePts)) = usePts(0)

            Dim cnt As UInt32 = 0
            For cnt = 0 To UBound(usePts) - 1
                calVal += ((usePts(cnt + 1).X - usePts(cnt).X) * (usePts(cnt + 1).Y + usePts(cnt).Y)) / 2
            Next

        End If

        Clockwise = calVal > 0.0

    End Function

    ''' <summary>
    ''' Returns the closest point in the list to the reference point
    ''' </summary>
    ''' <param name="ChkLst"></param>
    ''' <param name="RefPnt"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function ClosestTo(ByVal ChkLst As List(Of Point3d), ByVal RefPnt As Point3d, Optional MinDis As Double = 0.0) As Point3d

        ClosestTo = New Point3d

        ' A single point is returned even when MinDis would exclude it. An empty list returns the
        ' origin.
        If ChkLst.Count = 1 Then
            ClosestTo = ChkLst(0)

        ElseIf ChkLst.Count > 0 Then

            'Declare an extremely excessive distance
            Dim chkVal As Double = Double.MaxValue
            Dim useVal As Double = chkVal

            For Each chkPnt As Point3d In ChkLst
                chkVal = DistanceTo(RefPnt, chkPnt, False)
                ' With MinDis set, only points at or within MinDis are candidates. If none
                ' qualifies the origin is returned.
                If MinDis > 0 Then
                    If chkVal <= MinDis Then
                        If chkVal < useVal Then
                            useVal = chkVal
                            ClosestTo = chkPnt
                        End If
                    End If
                Else
                    ' Strict less-than keeps the first of equally near points.
                    If chkVal < useVal Then
                        useVal = chkVal
                        ClosestTo = chkPnt
                    End If
                End If
            Next

        End If

    End Function

    Public Function Densified(ByVal ChkLst As List(Of Point3d), ByVal TarDis As Double) As List(Of Point3d)

        Densified = New List(Of Point3d)

        ' Only level lists are densified. Any other list returns an empty result.
        If IsFlat(ChkLst) Then

            ' Keying by distance along the polyline orders the output by station and drops points
            ' at a station already taken.
            Dim useDic As New SortedDictionary(Of Double, Point3d)

            Using usePly As Polyline = ToPolyline(ChkLst)

                For Each chkPnt As Point3d In SupExtTransform.GetPoints(usePly.ObjectId)
                    Dim chkDis As Double = usePly.GetDistAtPoint(chkPnt)
                    If Not useDic.ContainsKey(chkDis) Then
                        useDic.Add(chkDis, chkPnt)
                    End If
                Next

                ' Original vertices were added first, so a spacing point at the same station as a
                ' vertex is discarded.
                For Each calPnt As Point3d In SupExtEntity.Points(usePly, TarDis)
                    Dim chkDis As Double = usePly.GetDistAtPoint(calPnt)
                    If Not useDic.ContainsKey(chkDis) Then
                        useDic.Add(chkDis, calPnt)
                    End If
                Next

            End Using

            For Each itmVal As KeyValuePair(Of Double, Point3d) In useDic
                Densified.Add(itmVal.Value)
            Next

        End If

    End Function

    ''' <summary>
    ''' Returns a list of distances between points for the specified list
    ''' </summary>
    ''' <param name="PntLst"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    <Extension()>
    Public Function Distances(ByRef PntLst As List(Of Point3d)) As List(Of Double)

        Dim useVal As Double = 0.0
        ' The first entry is always 0, the first point measured to itself. Entry i is the plan
        ' distance from point i-1 to point i, and an empty list throws.
        Dim lstPnt As Point3d = PntLst(0)
        Dim retVal As New List(Of Double)

        For Each wrkPnt As Point3d In PntLst
            useVal = SupExtMath.Distance(lstPnt, wrkPnt, False)
            retVal.Add(useVal)
            lstPnt = wrkPnt
        Next

        Distances = retVal

    End Function

    ''' <summary>
    ''' Draws the points in Model Space then refreshes the display
    ''' </summary>
    ''' <param name="PntLst"></param>
    ''' <remarks></remarks>
    Public Sub Draw(ByRef PntLst As List(Of Point3d))

        Dim begNow As Date = Now
        SupExtEditor.EchoString(SupExtEditor.ActEdt(), "DS> Creating Point Objects ... ", False)
        ' Lets the message show before the loop runs.
        GenSystem.DoEvents()

        'Get the active transaction
        Dim usrTrx As Transaction = SupExtDatabase.ActDbs().TransactionManager.TopTransaction
        ' Uses the current top transaction. The caller must have one open and owns its commit.
        Dim modSpc As BlockTableRecord = SupExtDatabase.ModelSpace(SupExtDatabase.ActDbs(), OpenMode.ForWrite)

        'Add each point to the dwg
        For Each addPnt As Point3d In PntLst
            Using usePnt As New DBPoint(addPnt)
                usePnt.SetDatabaseDefaults()
                modSpc.AppendEntity(usePnt)
                ' Registering with the transaction is what keeps the new point once it commits.
                usrTrx.AddNewlyCreatedDBObject(usePnt, True)
            End Using
        Next

        SupExtEditor.EchoString(SupExtEditor.ActEdt(), "DS> Creating Point Objects ... " & Now.Subtract(begNow).TotalSeconds.ToString("0.000 Seconds"), True)
        GenSystem.DoEvents()

    End Sub

    ''' <summary>
    ''' Even-odd ray cast along +X. Example: square (0,0),(10,0),(10,10),(0,10) with point (5,5)
    ''' crosses only the left edge once, so the point is enclosed. Works for open or closed rings,
    ''' since lstVer starts at the last vertex.
    ''' </summary>
    <Extension()>
    Public Function Encloses(ByVal BndPts As List(Of Point3d), ByVal ChkPnt As Point3d) As Boolean

        Encloses = False

        ' A point within 0.0001 of any vertex, on all three axes, counts as not enclosed.
        If Contains(BndPts, ChkPnt, 0.0001) = False Then

            Dim lstVer As Integer = BndPts.Count - 1
            For curVer As Integer = 0 To BndPts.Count - 1

                ' Half-open Y test: one end strictly below the ray, the other at or above. A
                ' vertex on the ray is counted once, and level edges never reach the division
                ' below.
                If (BndPts(curVer).Y < ChkPnt.Y AndAlso BndPts(lstVer).Y >= ChkPnt.Y) OrElse (BndPts(lstVer).Y < ChkPnt.Y AndAlso BndPts(curVer).Y >= ChkPnt.Y) Then
                    ' X where the edge crosses the ray height. Only crossings left of the point
                    ' toggle the result.
                    If BndPts(curVer).X + (ChkPnt.Y - BndPts(curVer).Y) / (BndPts(lstVer).Y - BndPts(curVer).Y) * (BndPts(lstVer).X - BndPts(curVer).X) < ChkPnt.X Then
                        Encloses = Not Encloses
                    End If
                End If

                lstVer = curVer

            Next curVer

        End If

    End Function

    ''' <summary>
    ''' Returns true if the OutLst completely encloses the ChkLst
    ''' </summary>
    ''' <param name="OutLst"></param>
    ''' <param name="ChkLst"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function Encloses(ByVal OutLst As List(Of Point3d), ByVal ChkLst As List(Of Point3d)) As Boolean

        Encloses = True
        For Each chkPnt As Point3d In ChkLst
            ' Passes CntEdg False, so a point on OutLst's edge makes the whole test fail.
            If Encloses(OutLst, chkPnt, False) = False Then
                Encloses = False
                Exit Function
            End If
        Next

    End Function

    ''' <summary>
    ''' Returns true if the check point is inside or on the edge of the check list
    ''' </summary>
    ''' <param name="ChkLst"></param>
    ''' <param name="ChkPnt"></param>
    ''' <param name="CntEdg"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function Encloses(ByVal ChkLst As List(Of Point3d), ByVal ChkPnt As Point3d, ByVal CntEdg As Boolean) As Boolean

        Return SupExtMath.PntInPoly(ChkPnt, Extents(ChkLst), ChkLst, CntEdg)

    End Function

    ''' <summary>
    ''' Returns a list of the elevations based on the list of points
    ''' </summary>
    ''' <param name="ChkLst"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function Elevations(ByVal ChkLst As List(Of Point3d)) As List(Of Double)

        ' Capacity is preset to the input count.
        Elevations = New List(Of Double)(ChkLst.Count)

        'Only begin if there are points to analyze
        For Each wrkPnt As Point3d In ChkLst
            Elevations.Add(wrkPnt.Z)
        Next

    End Function

    ''' <summary>
    ''' Returns a point list collection without the first and last points of a collection of points
    ''' </summary>
    ''' <param name="PrcPts"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function EndsStriped(ByVal PrcPts As List(Of Point3d)) As List(Of Point3d)

        'Initialize the return variable
        EndsStriped = New List(Of Point3d)

        If PrcPts.Count = 2 Then
            ' With two points the same list instance is returned, not a copy. With one or none the
            ' result is empty.
            EndsStriped = PrcPts
        ElseIf PrcPts.Count > 2 Then
            For pntIdx As Int32 = 1 To PrcPts.Count - 2
                EndsStriped.Add(PrcPts(pntIdx))
            Next
        End If

    End Function

    ''' <summary>
    ''' Returns true if the last point of a list is equal to the specified point
    ''' </summary>
    ''' <param name="PntLst"></param>
    ''' <param name="ChkPnt"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function EndsWith(ByVal PntLst As List(Of Point3d), ByVal ChkPnt As Point3d) As Boolean

        If PntLst.Count > 0 Then
            ' Exact equality, with no fuzz value.
            EndsWith = PntLst(PntLst.Count - 1).Equals(ChkPnt)
        Else
            EndsWith = False
        End If

    End Function

    ''' <summary>
    ''' Returns extents from a list of vertices
    ''' </summary>
    ''' <param name="ChkLst"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    <Extension()>
    Public Function Extents(ByVal ChkLst As List(Of Point3d)) As Extents3d

        Extents = New Extents3d

        For Each wrkPnt As Point3d In ChkLst
            Extents.AddPoint(wrkPnt)
        Next

    End Function

    ''' <summary>
    ''' Returns the first point from a list
    ''' </summary>
    ''' <param name="ChkLst"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function First(ByVal ChkLst As List(Of Point3d)) As Point3d

        Return ChkLst(0)

    End Function

    ''' <summary>
    ''' Returns the list of points with their elevations flattened
    ''' </summary>
    ''' <param name="ChkPts"></param>
    ''' <param name="NewElv"></param>
    ''' <remarks></remarks>
    <Extension()>
    Public Sub Flatten(ByRef ChkPts As List(Of Point3d), Optional NewElv As Double = 0)

        Dim useLst As New List(Of Point3d)
        For Each wrkPnt As Point3d In ChkPts
            useLst.Add(New Point3d(wrkPnt.X, wrkPnt.Y, NewElv))
        Next

        ' The caller's variable is rebound to a new list; other references to the old list are
        ' untouched.
        ChkPts = New List(Of Point3d)(useLst.ToArray)

    End Sub

    ''' <summary>
    ''' Returns the list of points where the elevations have been flattened
    ''' </summary>
    ''' <param name="PrcPts"></param>
    ''' <param name="NewElv"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function Flattened(ByVal PrcPts As List(Of Point3d), Optional NewElv As Double = 0) As List(Of Point3d)

        Flattened = New List(Of Point3d)

        For Each wrkPnt As Point3d In PrcPts
            Flattened.Add(New Point3d(wrkPnt.X, wrkPnt.Y, NewElv))
        Next

    End Function

    ''' <summary>
    ''' Re-calculates all points between the starting and ending points setting the elevation based on their distance to the first point
    ''' </summary>
    ''' <param name="PrcLst"></param>
    ''' <param name="BegIdx"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function GradeAll(ByRef PrcLst As List(Of Point3d), Optional ByVal BegIdx As Integer = 0, Optional ByVal EndIdx As Integer = -1) As Boolean

        'Assign the beginning and ending elevations
        EndIdx = IIf(EndIdx = -1, PrcLst.Count - 1, EndIdx)
        ' Grades the run BegIdx..EndIdx by chained plan length. Legs of 30 and 70 from Z 100 to Z
        ' 110 put the middle point at 100 + 10 * 0.3 = 103.
        Dim begElv As Double = PrcLst(BegIdx).Z
        Dim chgElv As Double = PrcLst(EndIdx).Z - begElv
        'Calculate the total chained distance between the original points
        Dim chnDis As Double = 0
        ' The chained length uses the original XY. A zero chain divides by zero below.
        For idx As Integer = BegIdx To EndIdx - 1
            chnDis += SupExtMath.Distance(PrcLst(idx), PrcLst(idx + 1), False)
        Next
        'Update the elevations by the chained percents of the distances
        Dim useDis As Double = 0
        ' The point at EndIdx is not rewritten; it keeps its own Z, which is the target.
        For idx As Integer = BegIdx To EndIdx - 1
            Dim perElv As Double = useDis / chnDis
            Dim sloElv As Double = chgElv * perElv
            Dim setElv As Double = begElv + sloElv
            PrcLst(idx) = New Point3d(PrcLst(idx).X, PrcLst(idx).Y, setElv)
            ' Only Z changes in the loop, so the running distance matches the chained total.
            useDis += SupExtMath.Distance(PrcLst(idx), PrcLst(idx + 1), False)
        Next

        Return True

    End Function

    ''' <summary>
    ''' Returns the highest and lowest of the points based on the Z values
    ''' </summary>
    ''' <param name="WrkLst"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function HighLow(WrkLst As List(Of Point3d)) As List(Of Point3d)

        ' Sentinels: an empty list returns Z of MaxValue for low and MinValue for high.
        Dim Low As New Point3d(0.0, 0.0, Double.MaxValue)
        Dim High As New Point3d(0.0, 0.0, Double.MinValue)

        For Each wrkPnt As Point3d In WrkLst
            If wrkPnt.Z < Low.Z Then
                Low = wrkPnt
            End If
            If wrkPnt.Z > High.Z Then
                High = wrkPnt
            End If
        Next

        ' Order is low then high. Ties keep the first point found.
        Return New List(Of Point3d)({Low, High})

    End Function

    ''' <summary>
    ''' Creates a convex hull from the given points Using the Graham method.
    ''' Returns the convex polygon that forms the hull.
    ''' </summary>
    ''' <param name="PntLst">The collection of points to generate the hull from</param>
    ''' <returns>Returns the collection of points forming the hull in counterclockwise order starting with the most southerly point</returns>
    ''' <remarks></remarks>
    Public Function HullGraham(ByVal PntLst As List(Of Point3d)) As List(Of Point3d)

        'Get the hull's interior points
        Dim hulInp As List(Of Point3d) = Closed(InteriorPts(PntLst), True)
        'Restric the input points to those on the hull
        Dim hulPts As List(Of Point3d) = RemoveInside(PntLst, hulInp)

        'Find the point with the smallest Y, then the smallest X
        Dim bestPoint As Point3d = hulPts(0)
        ' Graham-style wrap starts from the lowest point, taking the smallest X on a tie. The
        ' inputs are first cut down by dropping points strictly inside the quadrilateral of the
        ' four diagonal extremes, since those can never lie on the hull.
        For Each pt As Point3d In hulPts
            If (pt.Y < bestPoint.Y) OrElse ((pt.Y = bestPoint.Y) AndAlso (pt.X < bestPoint.X)) Then
                bestPoint = pt
            End If
        Next pt

        'set worst_angle To not possible value
        Dim worstAngle As Double = 0.0
        'initialize the Stack of selected points
        Dim selectedPoints As New List(Of Point3d)
        ' The start point is removed from the candidates. The loop's exit test is the only way the
        ' trace can return to it.
        selectedPoints.Add(bestPoint)
        hulPts.Remove(bestPoint)

        'find the input angle
        Do
            'assign the first point to point as is can be the best point until point becomes eqauel the initial selected
            bestPoint = hulPts(0)
            ' 3600 is above any real pseudo-angle (at most 360), so the first valid candidate
            ' always replaces it.
            Dim bestAngle As Double = 3600.0

            'Find the point with the smallest angle
            Dim lastSelectedPoint As Point3d = selectedPoints(selectedPoints.Count - 1)
            ' Angles are taken on coordinates truncated to whole units by CInt. Points closer
            ' together than one unit can therefore share a pseudo-angle.
            For Each Pt As Point3d In hulPts
                'Calculate angle For only potential new vertces
                Dim newAngle As Double = HullAngle(CInt(lastSelectedPoint.X), CInt(lastSelectedPoint.Y), CInt(Pt.X), CInt(Pt.Y))
                'choose best angel
                If ((newAngle >= worstAngle) AndAlso (bestAngle > newAngle)) Then
                    ' A candidate must not turn back past the previous edge's angle (newAngle >=
                    ' worstAngle). This keeps the trace monotonic counterclockwise.
                    bestAngle = newAngle
                    bestPoint = Pt
                End If
            Next Pt

            'Bake here if the new point is beyond the original point ie  the hull is traced completely around
            Dim testAngle As Double = HullAngle(CInt(lastSelectedPoint.X), CInt(lastSelectedPoint.Y), CInt(selectedPoints(0).X), CInt(selectedPoints(0).Y))
            ' Stop when the direction back to the start is reached no later than the best
            ' remaining candidate. The closing edge would be next.
            If ((testAngle >= worstAngle) AndAlso (bestAngle >= testAngle)) Then Exit Do

            'Save The best angle and its point.
            selectedPoints.Add(bestPoint)
            hulPts.Remove(bestPoint)
            ' The accepted edge's angle becomes the floor for the next pick.
            worstAngle = bestAngle

            'continue to other points until complete all point of hull.
        Loop While (hulPts.Count <> 0)

        'Return Selected points of hull
        Return selectedPoints

    End Function

    ''' <summary>
    ''' Returns a list of vertices that form the convex hull bounding the specified point list
    ''' </summary>
    ''' <param name="PntLst"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function HullJarvis(ByVal PntLst As List(Of Point3d)) As List(Of Point3d)

        'Get the hull's interior points
        Dim hulInp As List(Of Point3d) = Closed(InteriorPts(PntLst), True)
        'Restric the input points to those on the hull
        Dim hulPts As List(Of Point3d) = RemoveInside(PntLst, hulInp)

        'Initialize the collection of hull points
        Dim retLst As New List(Of Point3d)
        Dim begInt As Integer

        'Get the point with the smallest X value
        Dim minX As Double = Double.MaxValue
        Dim begPnt As Point3d = Nothing
        For Each chkPnt As Point3d In hulPts
            If chkPnt.X < minX Then
                minX = chkPnt.X : begPnt = chkPnt
            End If
        Next

        'Declare whether we should exit the loop or not
        Dim exitFlg As Boolean = False
        'Add the first point to the list
        retLst.Add(begPnt)
        ' The start is the point with the smallest X; on a tie the first such point is used.
        begInt = 0
        'Calculate a reference point north (azimuth 0) of the first found point
        Dim refPnt As Point3d = SupExtMath.PntPolar(retLst(retLst.Count - 1), 0.0, 1.0, Double.MinValue)

        Do

            begInt = -1
            Dim chkAng As Double = 0.0
            Dim minVal As Double = 360.0

            For intCnt As Integer = 0 To hulPts.Count - 1
                'Verify that the current point to calculate does not equal
                'the last point found in the return list, or the reference point
                If SupExtMath.PntEqual(hulPts(intCnt), retLst(retLst.Count - 1), False, 0.00000001) = False AndAlso SupExtMath.PntEqual(hulPts(intCnt), refPnt, False, 0.00000001) = False Then
                    ' The angle at the last hull point is measured from the reference point to
                    ' each candidate. After the first step the reference becomes the previous hull
                    ' point.
                    chkAng = SupExtMath.Angle3P(retLst(retLst.Count - 1), refPnt, hulPts(intCnt), True)
                    If chkAng < minVal Then
                        minVal = chkAng
                        begInt = intCnt
                    End If
                End If
            Next intCnt

            'When a point with the smallest angle was found
            If begInt > -1 Then
                'Make sure the new point is not equal to the first point in the list (done)
                If SupExtMath.PntEqual(hulPts(begInt), retLst(0), True, 0.00000001) = False Then
                    'Assign the reference point as the last point in the list to keep it out of calculations
                    refPnt = retLst(retLst.Count - 1)
                    'Add the point to the list
                    retLst.Add(hulPts(begInt))
                Else
                    'Otherwise, we're closed, so we can exit the routine
                    exitFlg = True
                End If
            Else
                'Exit the routine (we should not reach this point)
                exitFlg = True
            End If

        Loop While exitFlg = False

        'Return the hull points
        Return retLst

    End Function

    ''' <summary>
    ''' Returns the index of the item found in the list
    ''' </summary>
    ''' <param name="ChkLst"></param>
    ''' <param name="FndPnt"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function IndexOf(ByVal ChkLst As List(Of Point3d), ByVal FndPnt As Point2d) As Integer

        Dim retVal As Long = -1
        For cnt As Integer = 0 To ChkLst.Count - 1
            ' Matches on X and Y rounded to 4 decimals, ignoring Z. The first match is returned,
            ' or -1.
            If GenDouble.RoundTo(ChkLst(cnt).X, 4).Equals(GenDouble.RoundTo(FndPnt.X, 4)) Then
                If GenDouble.RoundTo(ChkLst(cnt).Y, 4).Equals(GenDouble.RoundTo(FndPnt.Y, 4)) Then
                    retVal = cnt
                    Exit For
                End If
            End If
        Next

        Return retVal

    End Function

    ''' <summary>
    ''' Inserts the specified point into the list of points if it is "on" a segment
    ''' </summary>
    ''' <param name="ChkPts">The list of points to add the point to</param>
    ''' <param name="InsPnt">The point to add to the list</param>
    ''' <returns>True if the point was added to the list</returns>
    ''' <remarks></remarks>
    Public Function InsertOnline(ByRef ChkPts As List(Of Point3d), ByVal InsPnt As Point3d) As Boolean

        'Initialize the return value
        InsertOnline = False

        'Loop through each line in the Line list
        For cnt As Integer = 0 To ChkPts.Count - 2

            'Get the azimuth and distance of the line's segment
            Dim linAzi As Double = SupExtMath.Azimuth(ChkPts(cnt + 0), ChkPts(cnt + 1))
            ' A point is on a segment only when it lies forward of the segment start on the same
            ' azimuth (within 1e-4) and strictly shorter than the segment. The first matching
            ' segment wins.
            Dim linDis As Double = SupExtMath.Distance(ChkPts(cnt + 0), ChkPts(cnt + 1), False)

            'Get the distance and azimuth between the line and check end point
            Dim offAzi As Double = SupExtMath.Azimuth(ChkPts(cnt + 0), InsPnt)
            Dim offDis As Double = SupExtMath.Distance(ChkPts(cnt + 0), InsPnt, False)

            'Check if the distance between the point and the line are the same, and if the offset's distance is less than a segment.
            If GenDouble.FuzzEqual(linAzi, offAzi, 0.0001) And offDis < linDis Then
                'Store the point in its corresponding place in the list
                ChkPts.Insert(cnt + 1, InsPnt)
                ' The point is inserted right after the segment's start vertex.
                InsertOnline = True
                Exit For
            End If

        Next

    End Function

    Public Function InteriorPts(ByVal PntLst As List(Of Point3d)) As List(Of Point3d)

        ' Each slot keeps the point furthest along one diagonal. SouWes minimises X + Y, SouEas
        ' maximises X - Y, NorWes maximises Y - X and NorEas maximises X + Y. Strict comparisons keep
        ' the earlier point on ties.
        Dim SouWes As Point3d = PntLst(0)
        Dim SouEas As Point3d = PntLst(0)
        Dim NorWes As Point3d = PntLst(0)
        Dim NorEas As Point3d = PntLst(0)

        'Get the limiting points from the database
        For anyPnt As Integer = 0 To PntLst.Count - 1

            Dim curPnt As Point3d = PntLst(anyPnt)

            If -curPnt.X - curPnt.Y > -SouWes.X - SouWes.Y Then SouWes = curPnt
            If curPnt.X - curPnt.Y > SouEas.X - SouEas.Y Then SouEas = curPnt
            If -curPnt.X + curPnt.Y > -NorWes.X + NorWes.Y Then NorWes = curPnt
            If curPnt.X + curPnt.Y > NorEas.X + NorEas.Y Then NorEas = curPnt
        Next

        'Create a list of the four extreme values and return
        Return New List(Of Point3d)({NorWes, SouWes, SouEas, NorEas})

    End Function

    Public Function InteriorExt(ByVal PntLst As List(Of Point3d)) As Extents3d

        Dim intPts As List(Of Point3d) = InteriorPts(PntLst)
        ' Reads the list as returned: index 0 is NorWes, 1 is SouWes, 2 is SouEas, 3 is NorEas.
        Dim greX As Double = intPts(1).X
        Dim greY As Double = intPts(1).Y
        Dim lesX As Double = intPts(2).X

        If greY < intPts(2).Y Then greY = intPts(2).Y
        If lesX > intPts(3).X Then lesX = intPts(3).X
        Dim lesY As Double = intPts(3).Y

        If greX < intPts(0).X Then greX = intPts(0).X
        If lesY > intPts(0).Y Then lesY = intPts(0).Y

        ' Both corners are set at Z 0 whatever the input elevations.
        Return New Extents3d(New Point3d(greX, greY, 0.0), New Point3d(lesX, lesY, 0.0))

    End Function

    Public Function InteriorPts(ByVal PntLst As List(Of Point3d), ByVal BoxExt As Extents3d) As List(Of Point3d)

        InteriorPts = New List(Of Point3d)

        'Get the limiting points from the database
        For Each WrkPnt As Point3d In PntLst
            ' Boundary points count as inside (True is passed).
            If SupExtExtents3d.Encloses(BoxExt, WrkPnt, True) = True Then
                InteriorPts.Add(WrkPnt)
            End If
        Next

    End Function

    ''' <summary>
    ''' Returns the list of points where the specified segment intersects the list
    ''' </summary>
    ''' <param name="ChkLst"></param>
    ''' <param name="PriPnt"></param>
    ''' <param name="SecPnt"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function Intersects(ByVal ChkLst As List(Of Point3d), ByVal PriPnt As Point3d, ByVal SecPnt As Point3d) As List(Of Point3d)

        Intersects = New List(Of Point3d)

        Dim addPnt As Point3d = Nothing
        ' Result codes accepted from PntIntDirDir. PntIntersects defaults to {1} only.
        Dim valLst As New List(Of Integer)({1, 3, 4})

        'Create the triangle segments and check for intersections
        For cnt = 0 To ChkLst.Count - 2
            Dim chkVal As Integer = SupExtMath.PntIntDirDir(PriPnt, SecPnt, ChkLst(cnt), ChkLst(cnt + 1), addPnt)
            If valLst.Contains(chkVal) Then
                ' Points already found are skipped, so a crossing at a shared vertex is listed
                ' once.
                If Intersects.Contains(addPnt) = False Then
                    Intersects.Add(addPnt)
                End If
            End If
        Next

    End Function

    ''' <summary>
    ''' Returns true if the last point and first point in the collection are the same
    ''' </summary>
    ''' <param name="ChkLst"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    <Extension()>
    Public Function IsClosed(ByVal ChkLst As List(Of Point3d)) As Boolean

        ' Compared in plan within 1e-8. An empty list throws.
        IsClosed = SupExtMath.PntEqual(ChkLst(ChkLst.Count - 1), ChkLst(0), False, 0.00000001)

    End Function

    ''' <summary>
    ''' Returns true if all elevations are the same
    ''' </summary>
    ''' <param name="ChkLst"></param>
    ''' <param name="RndDec"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    <Extension()>
    Public Function IsFlat(ByVal ChkLst As List(Of Point3d), Optional ByVal RndDec As Integer = -1) As Boolean

        IsFlat = True

        If ChkLst.Count > 1 Then

            ' -1 means exact comparison; otherwise both elevations are rounded to RndDec first.
            ' Lists of zero or one point count as flat.
            If RndDec = -1 Then

                Dim ChkPnt As Point3d = ChkLst(0)
                Dim chkElv As Double = ChkPnt.Z

                For Each wrkPnt As Point3d In ChkLst
                    If Math.Abs(wrkPnt.Z - chkElv) > 0.0 Then
                        IsFlat = False
                        Exit Function
                    End If
                Next

            Else

                Dim ChkPnt As Point3d = ChkLst(0)
                Dim chkElv As Double = GenDouble.RoundTo(ChkPnt.Z, RndDec)

                For Each wrkPnt As Point3d In ChkLst
                    Dim useElv As Double = GenDouble.RoundTo(wrkPnt.Z, RndDec)
                    If Math.Abs(useElv - chkElv) > 0.0 Then
                        IsFlat = False
                        Exit Function
                    End If
                Next

            End If

        End If

    End Function

    ''' <summary>
    ''' Returns true if a point is on a line
    ''' </summary>
    ''' <param name="ChkPts"></param>
    ''' <param name="ChkPnt"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function IsOnLine(ByVal ChkPts As List(Of Point3d), ByVal ChkPnt As Point3d) As Boolean

        'Initialize the return value
        IsOnLine = False

        'Loop through each line in the Line list
        For cnt As Integer = 0 To ChkPts.Count - 2

            'Get the azimuth and distance of the line's segment
            Dim linAzi As Double = SupExtMath.Azimuth(ChkPts(cnt + 0), ChkPts(cnt + 1))
            ' Same rule as InsertOnline, without changing the list.
            Dim linDis As Double = SupExtMath.Distance(ChkPts(cnt + 0), ChkPts(cnt + 1), False)

            'Get the distance and azimuth between the line and check end point
            Dim offAzi As Double = SupExtMath.Azimuth(ChkPts(cnt + 0), ChkPnt)
            Dim offDis As Double = SupExtMath.Distance(ChkPts(cnt + 0), ChkPnt, False)

            'Check if the distance between the point and the line are the same, and if the offset's distance is less than a segment.
            If GenDouble.FuzzEqual(linAzi, offAzi, 0.0001) And offDis < linDis Then
                IsOnLine = True
                Exit For
            End If

        Next

    End Function

    ''' <summary>
    ''' Returns the last point from a list
    ''' </summary>
    ''' <param name="ChkLst"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function Last(ByVal ChkLst As List(Of Point3d)) As Point3d

        Return ChkLst(ChkLst.Count - 1)

    End Function

    ''' <summary>
    ''' Returns the length of a line with an option to treat it as a slope distance
    ''' </summary>
    ''' <param name="ChkLst"></param>
    ''' <param name="SlpDis"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    <Extension()>
    Public Function Length(ByVal ChkLst As List(Of Point3d), Optional ByVal SlpDis As Boolean = False) As Double

        Dim totVal As Double = 0

        ' SlpDis True sums 3D lengths; otherwise plan lengths.
        If ChkLst.Count > 1 Then
            For cnt As Integer = 0 To ChkLst.Count - 2
                totVal += DistanceTo(ChkLst(cnt), ChkLst(cnt + 1), SlpDis)
            Next
        End If

        Return totVal

    End Function

    ''' <summary>
    ''' Returns the middle point from a list
    ''' </summary>
    ''' <param name="ChkLst"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function Middle(ByVal ChkLst As List(Of Point3d)) As Point3d

        ' Integer division: a count of 3 gives index 1, 4 gives 2, 5 gives 2 and 7 gives 3.
        Dim valIdx As Long = ChkLst.Count \ 2

        Return ChkLst(valIdx)

    End Function

    ''' <summary>
    ''' Returns a list of points translated by the specified vector 
    ''' </summary>
    ''' <param name="OfsVec"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function Moved(ByVal PrcPts As List(Of Point3d), ByVal OfsVec As Vector3d) As List(Of Point3d)

        Moved = New List(Of Point3d)

        For Each wrkPnt As Point3d In PrcPts
            ' Point3d is a value type, so Add returns a moved copy and the input list is
            ' unchanged.
            Moved.Add(wrkPnt.Add(OfsVec))
        Next

    End Function

    ''' <summary>
    ''' Returns an opened polyline vertex list
    ''' </summary>
    ''' <param name="ChkLst"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function Opened(ByVal ChkLst As List(Of Point3d)) As List(Of Point3d)

        Dim useLst As New List(Of Point3d)(ChkLst.ToArray)

        ' Removes one closing point only, compared in plan.
        If SupExtMath.PntEqual(useLst(useLst.Count - 1), useLst(0), False, 0.00000001) = True Then
            useLst.RemoveAt(useLst.Count - 1)
        End If

        Return useLst

    End Function

    ''' <summary>
    ''' Returns whether the specified four points constitute a box
    ''' </summary>
    ''' <param name="PntLst"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function OrthoBox(ByRef PntLst As List(Of Point3d)) As Boolean

        '0 has four corners
        '1 has two corners and 10 on the other side
        '2 has one corner plus 9 on the opposite corners
        Dim totVal As Integer = 0

        'Only check if there are four points
        If PntLst.Count = 4 Then

            'Get the extents of the that constitute the box.
            Dim wrkExt As Extents3d = SupExtPoint3d.Extents(PntLst)

            'Check each point against the corners of the extents and add a corresponding number for the corner the point corresponds to.
            For Each wrkPnt As Point3d In PntLst
                ' Corners are matched in plan only, at AppSupport's rounding.
                If FuzzEquals(wrkPnt, SupExtExtents3d.LowerLeft(wrkExt), False) Then
                    totVal += 1
                ElseIf FuzzEquals(wrkPnt, SupExtExtents3d.UpperLeft(wrkExt), False) Then
                    totVal += 2
                ElseIf FuzzEquals(wrkPnt, SupExtExtents3d.UpperRight(wrkExt), False) Then
                    totVal += 3
                ElseIf FuzzEquals(wrkPnt, SupExtExtents3d.LowerRight(wrkExt), False) Then
                    totVal += 4
                End If
            Next

        End If

        ' Four distinct corners give 1 + 2 + 3 + 4 = 10.
        Return totVal = 10

    End Function

    ''' <summary>
    ''' Removes adjacent duplicate points. It considers a square space and caps the distance
    ''' to the 5th decimal point. PurgeDups does not remove command line point entries with high decimal precision.
    ''' </summary>
    ''' <param name="ChkPts"></param>
    ''' <param name="KepOrd"></param>
    ''' <remarks></remarks>
    Public Sub PurgeDups(ByRef ChkPts As List(Of Point3d), Optional KepOrd As Boolean = False)

        'Only purge duplicates if there's more than one Point3d to purge them from
        If ChkPts.Count > 1 Then

            'Initialize the return list
            Dim usePts As New List(Of Point3d)

            ' Keeps first occurrences in original order using exact equality across the whole
            ' list, not just adjacent points.
            If KepOrd = True Then

                'Add each point if it is not already in the list
                For Each addPnt As Point3d In ChkPts
                    If usePts.Contains(addPnt) = False Then
                        usePts.Add(addPnt)
                    End If
                Next

            Else

                'Sort the points in the list by X then by Y
                Dim srtPts As New List(Of Point3d)(ChkPts)
                ' The sorted branch returns points in X-then-Y order, not input order.
                srtPts.Sort(AddressOf Point3dByXY)

                'Add the first point to the list
                usePts.Add(srtPts(0))
                'Store the first point's 5 digit decimal value.
                Dim dupPnt As New Point2d, chkPnt As Point2d
                ' Duplicates are judged on X and Y rounded to 5 decimals. Z is ignored, so points
                ' differing only in elevation collapse to the first one sorted.
                dupPnt = SupExtPoint2d.Rounded(To2D(usePts(0)), 5)

                'Store the point's coordinates and add it to the list
                For Each wrkPnt As Point3d In srtPts
                    'Round the X and Y coordinates to 5 decimal places
                    chkPnt = SupExtPoint2d.Rounded(To2D(wrkPnt), 5)
                    'If the next point is not duplicate, replace it and add
                    If chkPnt.Equals(dupPnt) = False Then
                        ' Each point is compared only with the last kept one. This is enough
                        ' because sorting puts equal rounded XY values next to each other.
                        usePts.Add(wrkPnt)
                        'Store the next dup point
                        dupPnt = chkPnt
                    End If
                Next

            End If

            'Add and return the list of points
            ChkPts = usePts

        End If

    End Sub

    ''' <summary>
    ''' Removes all adjacent duplicates
    ''' </summary>
    ''' <param name="ChkPts"></param>
    ''' <remarks></remarks>
    Public Sub PurgeSequential(ByRef ChkPts As List(Of Point3d))

        'Only purge duplicates if there's more than one Point3d to purge them from
        If ChkPts.Count > 1 Then

            'Initialize the return list
            Dim usePts As New List(Of Point3d)

            'The first point is always found and therefore stored
            usePts.Add(ChkPts(0))

            'Store the point's coordinates and add it to the list
            For Each wrkPnt As Point3d In ChkPts
                'If the next point is not duplicate, replace it and add
                If wrkPnt.Equals(usePts(usePts.Count - 1)) = False Then
                    ' The loop revisits index 0, which equals the stored first point and is
                    ' skipped. Only consecutive repeats are removed.
                    usePts.Add(wrkPnt)
                End If
            Next

            'Add and return the list of points
            ChkPts = usePts

        End If

    End Sub

    ''' <summary>
    ''' Removes 3D points that have their Z coordinate as zero
    ''' </summary>
    ''' <param name="ChkPts"></param>
    ''' <remarks></remarks>
    Public Sub PurgeZero(ByRef ChkPts As List(Of Point3d))

        'Only purge 3D points with a zero elevation if there's one or more Point3d features to check for purging
        If ChkPts.Count > 0 Then

            'Initialize the return list
            Dim ValPts As New List(Of Point3d)

            'Store the point's coordinates and add it to the list
            For Each WrkPnt As Point3d In ChkPts
                'If the next point is not a zero elevation, replace it and add
                If WrkPnt.Z.Equals(0.0) = False Then ValPts.Add(WrkPnt)
            Next

            'Add and return the list of points
            ChkPts = ValPts

        End If

    End Sub

    ''' <summary>
    ''' Returns a list of points that are not on the straight line between end points
    ''' </summary>
    ''' <param name="PntLst"></param>
    ''' <param name="SavLst"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function RemoveInline(ByVal PntLst As List(Of Point3d), Optional ByVal SavLst As List(Of Point3d) = Nothing) As List(Of Point3d)

        ' End points are always kept. A middle point is kept when it is listed in SavLst or when
        ' the path changes direction there.
        RemoveInline = New List(Of Point3d)

        'Add each point if it is not already in the list
        For cnt1 As Integer = 0 To PntLst.Count - 1
            'Verify the point is not starting or ending point and always add it
            If cnt1 = 0 Or cnt1 = PntLst.Count - 1 Then
                RemoveInline.Add(PntLst(cnt1))
            Else
                If SavLst IsNot Nothing AndAlso SavLst.Contains(PntLst(cnt1)) = True Then
                    RemoveInline.Add(PntLst(cnt1))
                Else
                    ' Azimuths use the original neighbours, not the last kept point, so each
                    ' middle point is judged on its own two legs.
                    Dim backAzi As Double = SupExtMath.Azimuth(PntLst(cnt1), PntLst(cnt1 - 1))
                    Dim foreAzi As Double = SupExtMath.Azimuth(PntLst(cnt1), PntLst(cnt1 + 1))
                    Dim calAzi As Double = GenMath.AzimuthNormal(GenDouble.Add(backAzi, 180.0))
                    ' Collinear means the reversed back azimuth equals the fore azimuth within
                    ' 1e-8.
                    If GenDouble.FuzzEqual(GenMath.AzimuthNormal(GenDouble.Add(backAzi, 180.0)), foreAzi, 0.00000001) = False Then
                        RemoveInline.Add(PntLst(cnt1))
                    End If
                End If
            End If
        Next

    End Function

    ''' <summary>
    ''' Returns the list of points not enclosed by the extents
    ''' </summary>
    ''' <param name="PntLst"></param>
    ''' <param name="UseExt"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function RemoveInside(ByVal PntLst As List(Of Point3d), ByVal UseExt As Extents3d) As List(Of Point3d)

        Dim retLst As New List(Of Point3d)

        Dim useX As Double
        Dim useY As Double
        For Each chkPnt As Point3d In PntLst
            useX = chkPnt.X
            useY = chkPnt.Y

            'Skip to the next point if the current point is inside the search extents
            If useX > UseExt.MinPoint.X Then
                If useX < UseExt.MaxPoint.X Then
                    If useY < UseExt.MaxPoint.Y Then
                        If useY > UseExt.MinPoint.Y Then
                            ' Only points strictly inside the box are skipped. Points on its
                            ' boundary are kept, and Z is ignored.
                            Continue For
                        End If
                    End If
                End If
            End If

            retLst.Add(chkPnt)

        Next

        Return retLst

    End Function

    ''' <summary>
    ''' Returns the list of points not enclosed by the boundary
    ''' </summary>
    ''' <param name="PntLst"></param>
    ''' <param name="BndLst"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function RemoveInside(ByVal PntLst As List(Of Point3d), ByVal BndLst As List(Of Point3d)) As List(Of Point3d)

        Dim retLst As New List(Of Point3d)

        'Determine the extents of the boundary list and create a closed list to check against
        Dim chkExt As Extents3d = Extents(BndLst)
        ' Closing the ring makes the last edge explicit for the even-odd test.
        Dim clsLst As List(Of Point3d) = Closed(BndLst, True)

        For Each chkPnt As Point3d In PntLst

            'Make sure the point is within bounds so we don't have to check it against the entire boundary list
            If chkPnt.X >= chkExt.MinPoint.X Then
                ' The inclusive extents test is a cheap prefilter before the full boundary walk.
                If chkPnt.X <= chkExt.MaxPoint.X Then
                    If chkPnt.Y >= chkExt.MinPoint.Y Then
                        If chkPnt.Y <= chkExt.MaxPoint.Y Then
                            'Check if the pnt encloses the point in the closed list if it was within the extents. 
                            If Encloses(clsLst, chkPnt) = True Then
                                Continue For
                            Else
                                ' Points within 0.0001 of a boundary vertex are kept, because
                                ' Encloses reports them as outside.
                                retLst.Add(chkPnt)
                            End If
                        Else
                            retLst.Add(chkPnt)
                        End If
                    Else
                        retLst.Add(chkPnt)
                    End If
                Else
                    retLst.Add(chkPnt)
                End If
            Else
                retLst.Add(chkPnt)
            End If

        Next

        Return retLst

    End Function

    ''' <summary>
    ''' Returns a point list collection based on a reversed collection of points
    ''' </summary>
    ''' <param name="PrcPts"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function Reversed(ByVal PrcPts As List(Of Point3d)) As List(Of Point3d)

        Reversed = New List(Of Point3d)(PrcPts.ToArray)
        Reversed.Reverse()

    End Function

    ''' <summary>
    ''' Returns a list of points rotated about the base point by the specified angle
    ''' </summary>
    ''' <param name="PrcPts"></param>
    ''' <param name="BasPnt"></param>
    ''' <param name="RotAng"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function Rotated(ByVal PrcPts As List(Of Point3d), ByVal BasPnt As Point3d, ByVal RotAng As Double) As List(Of Point3d)

        Rotated = New List(Of Point3d)

        For Each wrkPnt As Point3d In PrcPts
            Dim wrkAng As Double = SupExtMath.Azimuth(BasPnt, wrkPnt)
            ' The plan position turns about BasPnt by RotAng; Z is kept from each source point.
            Dim newPnt As Point3d = SupExtMath.PntPolar(BasPnt, wrkAng + RotAng, DistanceTo(BasPnt, wrkPnt, False), wrkPnt.Z)
            Rotated.Add(newPnt)
        Next

    End Function

    ''' <summary>
    ''' Returns a list of points rounded to a the specified number of decimal places
    ''' </summary>
    ''' <param name="PrcPts"></param>
    ''' <param name="NumDec"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function Rounded(ByVal PrcPts As List(Of Point3d), Optional ByVal NumDec As Integer = 2) As List(Of Point3d)

        Rounded = New List(Of Point3d)

        For Each wrkPnt As Point3d In PrcPts
            Rounded.Add(New Point3d(Math.Round(wrkPnt.X, NumDec), Math.Round(wrkPnt.Y, NumDec), Math.Round(wrkPnt.Z, NumDec)))
        Next

    End Function

    ''' <summary>
    ''' Stores the points in a list to a file
    ''' </summary>
    ''' <param name="PntLst"></param>
    ''' <param name="FilNam"></param>
    ''' <remarks></remarks>
    Public Sub Save(ByRef PntLst As List(Of Point3d), ByVal FilNam As String)

        'Create the outputstream used to write to the file
        Using outStm As New System.IO.StreamWriter(FilNam, False, System.Text.Encoding.ASCII)

            For Each ChkPnt As Point3d In PntLst
                ' Written with the current culture's number format. The file is overwritten, not
                ' appended.
                outStm.WriteLine("{0},{1},{2}", ChkPnt.X, ChkPnt.Y, ChkPnt.Z)
            Next

            outStm.Close()

        End Using

    End Sub

    ''' <summary>
    ''' Returns a list of points scaled by the specified factor with (0,0) as the base point
    ''' </summary>
    ''' <param name="PrcPts"></param>
    ''' <param name="SclFac"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function Scaled(ByVal PrcPts As List(Of Point3d), ByVal SclFac As Double) As List(Of Point3d)

        Scaled = New List(Of Point3d)

        For Each wrkPnt As Point3d In PrcPts
            ' Scales about the origin on all three axes, Z included.
            Scaled.Add(wrkPnt.ScaleBy(SclFac, New Point3d))
        Next

    End Function

    ''' <summary>
    ''' Returns the list of points with their elevations set
    ''' </summary>
    ''' <param name="ChkPts"></param>
    ''' <param name="SetVal"></param>
    ''' <remarks></remarks>
    Public Sub SetElevation(ByRef ChkPts As List(Of Point3d), ByVal SetVal As Double)

        Dim useLst As New List(Of Point3d)(ChkPts.Count)
        For Each wrkPnt As Point3d In ChkPts
            Dim usePnt As New Point3d(wrkPnt.X, wrkPnt.Y, SetVal)
            useLst.Add(usePnt)
        Next

        ChkPts = useLst

    End Sub

    ''' <summary>
    ''' Returns the list of points sorted by their proximity to the point specified 
    ''' based on their distance in 2D space (elev not used)
    ''' </summary>
    ''' <param name="OrgPts"></param>
    ''' <param name="NeaOrg"></param>
    ''' <remarks></remarks>
    <Extension()>
    Public Sub SortByDist(ByRef OrgPts As List(Of Point3d), ByVal NeaOrg As Point3d)

        Dim calLst As New List(Of Point3d)

        ' Selection sort in O(n^2): every point is measured from the same NeaOrg. The caller's
        ' original list object is emptied by Remove before OrgPts is rebound to the sorted list.
        While OrgPts.Count > 0

            'Store the nearest point and found distance properties
            Dim nxtPnt As New Point3d
            Dim nxtDis As Double = Double.MaxValue

            For Each chkPnt As Point3d In OrgPts
                Dim findDis As Double = DistanceTo(NeaOrg, chkPnt, False)
                If findDis < nxtDis Then
                    nxtPnt = chkPnt
                    nxtDis = findDis
                End If
            Next

            calLst.Add(nxtPnt)
            ' Remove takes the first equal item, so duplicate points are each placed in turn.
            OrgPts.Remove(nxtPnt)

        End While

        OrgPts = calLst

    End Sub

    ''' <summary>
    ''' Nearest-neighbour chain. It is greedy, each step moving NeaOrg to the point just taken, and
    ''' it empties the caller's original list object like SortByDist.
    ''' </summary>
    Public Sub SortChain(ByRef OrgPts As List(Of Point3d), ByVal NeaOrg As Point3d)

        Dim calLst As New List(Of Point3d)

        While OrgPts.Count > 0

            'Store the nearest point and found distance properties
            Dim nxtPnt As New Point3d
            Dim nxtDis As Double = Double.MaxValue

            For Each chkPnt As Point3d In OrgPts
                Dim findDis As Double = DistanceTo(NeaOrg, chkPnt, False)
                If findDis < nxtDis Then
                    nxtPnt = chkPnt
                    nxtDis = findDis
                End If
            Next

            calLst.Add(nxtPnt)
            OrgPts.Remove(nxtPnt)
            NeaOrg = nxtPnt

        End While

        OrgPts = calLst

    End Sub

    ''' <summary>
    ''' Returns a list of sorted (ordered) points Using the nearest point to the beginning and end of the list.
    ''' </summary>
    ''' <param name="ChkPts"></param>
    ''' <remarks></remarks>
    Public Sub SortOrdered(ByRef ChkPts As List(Of Point3d))

        Dim sorPts As New List(Of Point3d)
        Dim calLst As New List(Of Point3d)(ChkPts)

        'Get the beginning point of the chain
        Dim begPnt As Point3d = calLst(0)
        ' The chain starts at the list's first point and grows at either end. An empty list throws
        ' here.
        sorPts.Add(begPnt) : calLst.Remove(begPnt)

        While calLst.Count > 0

            'Store the nearest point and found distance properties
            Dim inxPnt As Int32 = 0, nxtPnt As New Point3d
            Dim nxtDis As Double = Double.MaxValue

            For Each chkPnt As Point3d In calLst
                'Calculate distances to both the front and back of the list
                Dim bckDis As Double = DistanceTo(chkPnt, sorPts(0), False)
                Dim frtDis As Double = DistanceTo(chkPnt, sorPts(sorPts.Count - 1), False)
                'Check which is the shortest
                If bckDis < frtDis Then
                    ' A point nearer the front is prepended. On equal distances it goes to the
                    ' back.
                    If bckDis < nxtDis Then inxPnt = -1 : nxtPnt = chkPnt : nxtDis = bckDis
                Else
                    If frtDis < nxtDis Then inxPnt = 1 : nxtPnt = chkPnt : nxtDis = frtDis
                End If
            Next

            If inxPnt = -1 Then
                sorPts.Insert(0, nxtPnt)
            Else
                sorPts.Add(nxtPnt)
            End If

            ' Removes the first equal point, so duplicates are placed one at a time.
            calLst.Remove(nxtPnt)

        End While

        'Assign the list
        ChkPts = sorPts

    End Sub

    ''' <summary>
    ''' Returns true if the first point in the polyline vertex list is equal to the specified point
    ''' </summary>
    ''' <param name="PntLst"></param>
    ''' <param name="ChkPnt"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function StartsWith(ByVal PntLst As List(Of Point3d), ByVal ChkPnt As Point3d) As Boolean

        If PntLst.Count > 0 Then
            ' Exact equality, with no fuzz value.
            StartsWith = PntLst(0).Equals(ChkPnt)
        Else
            StartsWith = False
        End If

    End Function

    ''' <summary>
    ''' Returns a list of 2D points from a list of 3D points
    ''' </summary>
    ''' <param name="ChkLst"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function To2D(ByVal ChkLst As List(Of Point3d)) As List(Of Point2d)

        'Create the return list
        To2D = New List(Of Point2d)

        'Add each point as a 2D point
        For Each wrkPnt As Point3d In ChkLst
            To2D.Add(New Point2d(wrkPnt.X, wrkPnt.Y))
        Next

    End Function

    ''' <summary>
    ''' Returns a polyline from a list of points
    ''' </summary>
    ''' <param name="PntLst"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    <Extension()>
    Public Function ToPolyline(ByVal PntLst As List(Of Point3d)) As Entity

        Dim retPln As Entity
        ' The closed flag is set only when the input ended on its start point.
        Dim setElv As Boolean = False

        'Make sure the first and last points are not equal (a sliver)
        If PntLst(PntLst.Count - 1).Equals(PntLst(0)) Then
            ' RemoveAt acts on a copy, so the caller's list keeps its closing point.
            PntLst = New List(Of Point3d)(PntLst)
            PntLst.RemoveAt(PntLst.Count - 1)
            setElv = True
        End If

        ' A level list becomes a lightweight Polyline at the first point's elevation; otherwise a
        ' SimplePoly Polyline3d keeps each Z.
        If IsFlat(PntLst) = True Then

            'Create the polyline
            Dim usePln As New Polyline(PntLst.Count)
            usePln.SetDatabaseDefaults()

            For cnt As Integer = 0 To PntLst.Count - 1
                usePln.AddVertexAt(cnt, To2D(PntLst(cnt)), 0.0, 0.0, 0.0)
            Next

            usePln.Elevation = PntLst(0).Z
            usePln.Closed = setElv
            retPln = usePln

        Else

            Dim useP3D As New Polyline3d(Poly3dType.SimplePoly, SupExtPntCollection.ToCollection(PntLst), setElv)
            useP3D.SetDatabaseDefaults()
            retPln = useP3D

        End If

        Return retPln

    End Function

    ''' <summary>
    ''' Returns a list with points purged from an angular and distance tolerance
    ''' </summary>
    ''' <param name="PntLst"></param>
    ''' <param name="DefAng"></param>
    ''' <param name="MinDis"></param>
    ''' <param name="MaxDis"></param>
    ''' <remarks></remarks>
    Public Sub Weed(ByRef PntLst As List(Of Point3d), ByVal DefAng As Double, ByVal MinDis As Double, ByVal MaxDis As Double)

        Dim newLst As New List(Of Point3d)
        newLst.Add(PntLst(0))
        ' lastAzi starts at 0, so the first candidate is tested against azimuth 0 rather than
        ' against a previous leg.
        Dim backAzi, lastAzi As Double

        For cnt As Long = 1 To PntLst.Count - 1
            backAzi = SupExtMath.Azimuth(newLst(newLst.Count - 1), PntLst(cnt))
            Dim offDis As Double = DistanceTo(newLst(newLst.Count - 1), PntLst(cnt), False)
            ' A point at a direction change of at least DefAng is kept once it is MinDis away.
            If (Math.Abs(Math.IEEERemainder(backAzi - lastAzi, 360)) >= DefAng) Then
                If offDis >= MinDis Then
                    newLst.Add(PntLst(cnt))
                    lastAzi = backAzi
                End If
            Else
                ' On a near-straight run a point is kept only after MaxDis, which thins straight
                ' stretches harder.
                If offDis >= MaxDis Then
                    newLst.Add(PntLst(cnt))
                    lastAzi = backAzi
                End If
            End If
        Next

        ' The original last point is always kept.
        If Not SupExtMath.PntEqual(newLst(newLst.Count - 1), PntLst(PntLst.Count - 1), True, 0.00000001) Then newLst.Add(PntLst(PntLst.Count - 1))

        ' The caller's list is replaced only when something was removed.
        If newLst.Count < PntLst.Count Then PntLst = newLst

    End Sub

    ''' <summary>
    ''' Converts an array of doubles into a point
    ''' </summary>
    ''' <param name="DblArr"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function Array2Point(ByVal DblArr() As Double) As Point3d

        ' Needs at least three elements; extras are ignored.
        Return New Point3d(DblArr(0), DblArr(1), DblArr(2))

    End Function

    ''' <summary>
    ''' Returns the point as an array
    ''' </summary>
    ''' <param name="UsePnt"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function Point2Array(ByVal UsePnt As Point3d) As Double()

        Return New Double() {UsePnt.X, UsePnt.Y, UsePnt.Z}

    End Function

    ''' <summary>
    ''' Compares the two 3DPoints and returns a -1 if the point1 should be before point2
    ''' This function is used as a delegate for sorting a list of points so they start at the lowest point going to
    ''' the highest point with respect to X then Y
    ''' </summary>
    ''' <param name="PntOne">The first point to compare</param>
    ''' <param name="PntTwo">The second point to compare</param>
    ''' <returns>Returns a -1 if the first point should be before the second, 0 if equal and a 1 if it should be after</returns>
    ''' <remarks></remarks>
    Public Function Point3dByXY(ByVal PntOne As Point3d, ByVal PntTwo As Point3d) As Int32

        ' Exact comparisons that ignore Z, so points differing only in elevation compare as equal.
        If PntOne.X = PntTwo.X AndAlso PntOne.Y = PntTwo.Y Then
            Point3dByXY = 0
        ElseIf PntOne.X < PntTwo.X Then
            Point3dByXY = -1
        ElseIf PntOne.X = PntTwo.X AndAlso PntOne.Y < PntTwo.Y Then
            Point3dByXY = -1
        Else
            Point3dByXY = 1
        End If

    End Function

    ''' <summary>
    ''' Compares the two 3DPoints and returns a -1 if the point1 should be before point2
    ''' This function is used as a delegate for sorting a list of points so they start at the lowest point going to
    ''' the highest point with respect to Y then X
    ''' </summary>
    ''' <param name="PntOne">The first point to compare</param>
    ''' <param name="PntTwo">The second point to compare</param>
    ''' <returns>Returns a -1 if the first point should be before the second, 0 if equal and a 1 if it should be after</returns>
    ''' <remarks></remarks>
    Public Function Point3dByYX(ByVal PntOne As Point3d, ByVal PntTwo As Point3d) As Int32

        If PntOne.Y = PntTwo.Y AndAlso PntOne.X = PntTwo.X Then
            Point3dByYX = 0
        ElseIf PntOne.Y < PntTwo.Y Then
            Point3dByYX = -1
        ElseIf PntOne.Y = PntTwo.Y AndAlso PntOne.X < PntTwo.X Then
            Point3dByYX = -1
        Else
            Point3dByYX = 1
        End If

    End Function

    ''' <summary>
    ''' Compares the two 3DPoints and returns a -1 if the point1 should be before point2
    ''' This function is used as a delegate for sorting a list of points so they start at the lowest point going to
    ''' the highest point with respect to Z
    ''' </summary>
    ''' <param name="PntOne">The first point to compare</param>
    ''' <param name="PntTwo">The second point to compare</param>
    ''' <returns>Returns a -1 if the first point should be before the second, 0 if equal and a 1 if it should be after</returns>
    ''' <remarks></remarks>
    Public Function Point3dByZ(ByVal PntOne As Point3d, ByVal PntTwo As Point3d) As Int32

        ' Exact Z comparison; X and Y are ignored.
        If PntOne.Z = PntTwo.Z Then
            Point3dByZ = 0
        ElseIf PntOne.Z < PntTwo.Z Then
            Point3dByZ = -1
        Else
            Point3dByZ = 1
        End If

    End Function

    ''' <summary>
    ''' Returns the index for a similar point in a list of points
    ''' </summary>
    ''' <param name="ChkPnt">The point to find in the list</param>
    ''' <param name="ChkPts">The list of points to check against</param>
    ''' <param name="PreSrt">Whether the array is pre-sorted or not</param>
    ''' <param name="ConElv"></param>
    ''' <param name="BegPos">The beginning position of the array</param>
    ''' <param name="EndPos">The end position of the array</param>
    ''' <returns>The index position relative to the reference points list</returns>
    ''' <remarks></remarks>
    Public Function PntArrIndex(ByVal ChkPnt As Point3d, ByVal ChkPts() As Point3d, ByVal PreSrt As Boolean, ByVal ConElv As Boolean, Optional ByVal BegPos As Long = -1, Optional ByVal EndPos As Long = -1) As Long

        ' Binary search when PreSrt is True, otherwise a linear scan. BegPos and EndPos of -1 mean
        ' the full array bounds.
        Dim retInx As Long = -1
        Dim curPos, lowPos, highPos, useVal As Long
        lowPos = LBound(ChkPts) : highPos = UBound(ChkPts)

        'Reset the beginning and ending points if sent explicitly
        If BegPos > -1 Then lowPos = BegPos
        If EndPos > -1 Then highPos = EndPos

        If PreSrt = True Then

            ' CLng(True) is -1 in VB. useVal is -1 when the array's X runs descending, and the Xor
            ' below then inverts the search direction. The starting result is the low bound minus
            ' one, which is -1 for a whole-array search and is returned if no X matches.
            useVal = CLng(ChkPts(lowPos).X > ChkPts(highPos).X) : retInx = lowPos - 1

            'Perform a binary search on a presorted array
            Do

                'Get the current position to check
                curPos = (lowPos + highPos) \ 2

                If Math.Abs(ChkPts(curPos).X - ChkPnt.X) < 0.00000001 Then
                    ' X matched within 1e-8. Only the current low..high window is scanned linearly
                    ' for the full point, and that scan always ignores Z (ConElv False), whatever
                    ' the caller passed.
                    retInx = PntArrIndex(ChkPnt, ChkPts, False, False, lowPos, highPos)
                    Exit Do
                Else
                    ' With useVal 0 this is a plain ascending search. With -1 the comparison is
                    ' flipped for descending X.
                    If (ChkPts(curPos).X < ChkPnt.X) Xor useVal Then
                        lowPos = curPos + 1
                    Else
                        highPos = curPos - 1
                    End If
                End If

            Loop While lowPos <= highPos

        Else

            'Cycle through the list and find the matching point
            For cnt As Integer = CInt(lowPos) To CInt(highPos)
                ' First match wins. Z takes part only when ConElv is True.
                If SupExtMath.PntEqual(ChkPts(cnt), ChkPnt, ConElv, 0.00000001) Then
                    retInx = cnt
                    Exit For
                End If
            Next

        End If

        Return retInx

    End Function

    ''' <summary>
    ''' Returns whether the two points fall anywhere along coincident segments of the path
    ''' </summary>
    ''' <param name="PthPts"></param>
    ''' <param name="SecBeg"></param>
    ''' <param name="SecEnd"></param>
    ''' <param name="AngFuz">What angle fuzz factor to consider and how far beyond the ends of the other line</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function PntCoincident(ByVal PthPts As List(Of Point3d), ByVal SecBeg As Point3d, ByVal SecEnd As Point3d, Optional ByVal AngFuz As Double = 0.01) As Boolean

        'Initialized the return value
        PntCoincident = False

        'Loop through each segment of the path
        For cnt As Integer = 0 To PthPts.Count - 2
            'Check if both beginning and ending points are on the segment and return without looking further
            If SupExtMath.PntIsOnLine(PthPts(cnt), PthPts(cnt + 1), SecBeg, AngFuz) Then
                ' Both points must lie on the same segment, within the fuzz passed to PntIsOnLine.
                If SupExtMath.PntIsOnLine(PthPts(cnt), PthPts(cnt + 1), SecEnd, AngFuz) Then
                    PntCoincident = True
                    Exit For
                End If
            End If
        Next

    End Function

    ''' <summary>
    ''' Returns the elevation on the line for the specified point. Does not allow for description points.
    ''' </summary>
    ''' <param name="BegPnt"></param>
    ''' <param name="EndPnt"></param>
    ''' <param name="ChkPnt"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function PntElevOnLine(ByVal BegPnt As Point3d, ByVal EndPnt As Point3d, ByVal ChkPnt As Point3d) As Double

        'Initialize the return value
        Dim onlDis As Double = DistanceTo(BegPnt, ChkPnt, False)

        Dim ovrDis As Double = DistanceTo(BegPnt, EndPnt, False)

        ' Linear by unsigned plan distance, extrapolating past EndPnt. Beg Z 10, End Z 20, length
        ' 40 and a point 10 away give 12.5.
        Return BegPnt.Z + ((onlDis / ovrDis) * (EndPnt.Z - BegPnt.Z))

    End Function

    ''' <summary>
    ''' Returns a list of intersections between a path and the line that the list represents.
    ''' </summary>
    ''' <param name="BndPts"></param>
    ''' <param name="BegPnt"></param>
    ''' <param name="EndPnt"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function PntIntersects(ByVal BndPts As List(Of Point3d), ByVal BegPnt As Point3d, ByVal EndPnt As Point3d, Optional ByVal ValInt As List(Of Integer) = Nothing) As List(Of Point3d)

        PntIntersects = New List(Of Point3d)
        If ValInt Is Nothing Then ValInt = New List(Of Integer)({1})

        For cnt As Integer = 0 To BndPts.Count - 2

            'Create the triangle segments and check for intersections
            Dim segBeg As Point3d = BndPts(cnt + 0)
            Dim segEnd As Point3d = BndPts(cnt + 1)
            Dim wrkPnt As New Point3d
            Dim chkVal As Integer = SupExtMath.PntIntDirDir(BegPnt, EndPnt, segBeg, segEnd, wrkPnt)
            If ValInt.Contains(chkVal) Then
                Dim onlDis As Double = SupExtMath.Distance(BegPnt, wrkPnt, False)
                Dim ovrDis As Double = SupExtMath.Distance(BegPnt, EndPnt, False)
                ' Z is interpolated along BegPnt to EndPnt by plan distance, not taken from the
                ' boundary segment.
                Dim calZps As Double = BegPnt.Z + ((onlDis / ovrDis) * (EndPnt.Z - BegPnt.Z))
                PntIntersects.Add(New Point3d(wrkPnt.X, wrkPnt.Y, calZps))
            End If

        Next

    End Function

    ''' <summary>
    ''' Returns a 3D point set to its maximum values
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function PointMaximum() As Point3d

        ' Sentinel for minimum searches; PointMinimum serves maximum searches.
        Return New Point3d(Double.MaxValue, Double.MaxValue, Double.MaxValue)

    End Function

    ''' <summary>
    ''' Returns a 3D point set to its minimum values
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function PointMinimum() As Point3d

        Return New Point3d(Double.MinValue, Double.MinValue, Double.MinValue)

    End Function

    ''' <summary>
    ''' Returns a string parsed into a list of points
    ''' </summary>
    ''' <param name="ChkStr"></param>
    ''' <param name="FldOrd"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function PntParseStr(ByVal ChkStr As String, Optional FldOrd As String = "X,Y,Z") As List(Of Point3d)

        Dim retPts As New List(Of Point3d)
        Dim useSep As String = ""

        ' The first separator found wins, in the order tab, CR LF, space. A string with tabs
        ' splits on tabs only.
        For Each chkSep As String In New List(Of String)({ChrW(9), ChrW(13) & ChrW(10), " "})
            If ChkStr.Contains(chkSep) Then
                useSep = chkSep : Exit For
            End If
        Next

        If GenStrings.IsValid(useSep) Then
            ' Runs of the separator collapse to one, so empty tokens are not produced.
            While ChkStr.Contains(useSep & useSep)
                ChkStr = ChkStr.Replace(useSep & useSep, useSep)
            End While

            ' CChar keeps only the first character of the separator. For CR LF the split is on CR,
            ' and each later token starts with LF.
            For Each strVal As String In New List(Of String)(ChkStr.Split(CChar(useSep)))
                ' Tokens without a comma are skipped.
                If strVal.Contains(",") Then
                    Dim usePnt As New List(Of String)(strVal.Split(","c))
                    ' Only "X,Y,Z" is handled. Any other FldOrd returns an empty list.
                    Select Case FldOrd
                        Case "X,Y,Z"
                            Dim nowX As Double = GenStrings.ToDouble(GenStrings.StripNonNumber(usePnt(0), True))
                            Dim nowY As Double = GenStrings.ToDouble(GenStrings.StripNonNumber(usePnt(1), True))
                            Dim nowZ As Double
                            ' A missing third field leaves Z at 0.
                            If usePnt.Count > 2 Then nowZ = GenStrings.ToDouble(GenStrings.StripNonNumber(usePnt(2), True))
                            retPts.Add(New Point3d(nowX, nowY, nowZ))
                    End Select
                End If
            Next
        End If

        Return retPts

    End Function

    ''' <summary>
    ''' Returns a 3D point from a string representation of a point — “x,y,z” or “(x,y,z)” or ("x y z") or ("x,y,z") 
    ''' </summary>
    ''' <param name="PntStr">The point to convert</param>
    ''' <param name="PntOrd">The order of the point's coordinates. Defaults to XYZ.</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function Str2P3D(ByVal PntStr As String, Optional ByVal PntOrd As String = "XYZ") As Point3d

        'Initialize the return point
        Dim newPnt As New Point3d

        'Clean up the point string
        PntStr = PntStr.Trim
        PntStr = PntStr.Replace("(", "")
        PntStr = PntStr.Replace(")", "")
        PntStr = GenStrings.StripDouble(PntStr)

        'Store the separator
        Dim usSP As String = ""

        'Check what character the point is delimited by
        If PntStr.Contains(",") Then
            ' Comma is preferred over space as the separator.
            usSP = ","
        ElseIf PntStr.Contains(" ") Then
            usSP = " "
        End If

        'Only check the separator if it is valid (not empty or not not nothing...)
        If GenStrings.IsValid(usSP) Then

            'Create the list of single values
            Dim lstVal As New List(Of String)(PntStr.Split(CChar(usSP)))

            'Return the values
            Dim valOne As Double = GenStrings.ToDouble(lstVal(0))
            Dim valTwo As Double = GenStrings.ToDouble(lstVal(1))
            Dim valTrh As Double = 0.0
            ' Z is read only when there are exactly three fields; otherwise it is 0.
            If lstVal.Count = 3 Then valTrh = GenStrings.ToDouble(lstVal(2))

            'Create the corresponding point
            If PntOrd = "XYZ" Then
                newPnt = New Point3d(valOne, valTwo, valTrh)
            ElseIf PntOrd = "NE" Then
                ' Both "NE" and "NEZ" put the first value in Y and the second in X.
                newPnt = New Point3d(valTwo, valOne, valTrh)
            ElseIf PntOrd = "NEZ" Then
                newPnt = New Point3d(valTwo, valOne, valTrh)
            End If

        End If

        ' An order code other than the three above, or a string with no separator, returns the
        ' origin.
        Return newPnt

    End Function

    ''' <summary>
    ''' Pseudo-angle from the first point to the second. It grows steadily counterclockwise from 0
    ''' (due +X) toward 360 without any trigonometry. For example, (dx, dy) = (1, 1) gives 45, (-1,
    ''' 1) gives 135, (-1, -1) gives 225 and (1, -1) gives 315.
    ''' </summary>
    Private Function HullAngle(ByVal x1 As Integer, ByVal y1 As Integer, ByVal x2 As Integer, ByVal y2 As Integer) As Double
        '---------------------------------------------------------------------------------------------
        ' Return a number that increases with the angle from (1, 0) to (x, y)
        ' rather than using a slow trigonometric function, it is just as effective to use a pseudo -
        'angle(one very similar).
        '---------------------------------------------------------------------------------------------

        ' Check the quadrant
        Dim dx As Double = CInt(x2 - x1)
        Dim ax As Double = Math.Abs(dx)
        Dim dy As Double = CInt(y2 - y1)
        Dim ay As Double = Math.Abs(dy)
        Dim tAngle As Double = 0.0

        ' Coincident points have no direction. They get 40 * 90 = 3600, which is never below the
        ' starting best angle in HullGraham, so a duplicate of the last hull point is never
        ' picked.
        If (ax + ay = 0) Then
            tAngle = 40
        Else
            ' dy / (|dx| + |dy|) stays between -1 and 1. Its sign alone gives the upper or lower
            ' half-plane.
            tAngle = dy / (ax + ay)
        End If

        'Adjust for quadrant
        If (dx < 0) Then
            ' Left half-plane: 2 - t maps the range into 1..3, so (-1, 0) becomes 2 and scales to
            ' 180.
            tAngle = 2 - tAngle
        ElseIf (dy < 0) Then
            ' Lower-right quadrant: 4 + t maps into 3..4, so (0, -1) scales to 270 and angles just
            ' below +X approach 360.
            tAngle = 4 + tAngle
        End If

        'Finally return the pseudo angle
        HullAngle = tAngle * 90
        Exit Function

    End Function

End Module
