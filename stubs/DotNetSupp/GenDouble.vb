' Replacement for the DotNetSupp support library (GenDouble), written from its callers in src/.
Imports System.Runtime.CompilerServices

''' <summary>
''' Arithmetic, rounding, comparison and list statistics on Double values.
''' </summary>
Public Module GenDouble

    ''' <summary>
    ''' Two values.
    ''' </summary>
    Public Class DoublePair
        Public Property Item1 As Double
        Public Property Item2 As Double
        Public Sub New()
        End Sub
        Public Sub New(ByVal ValOne As Double, ByVal ValTwo As Double)
            Item1 = ValOne
            Item2 = ValTwo
        End Sub
    End Class

    ''' <summary>
    ''' Three values.
    ''' </summary>
    Public Class DoubleTrio
        Public Property Item1 As Double
        Public Property Item2 As Double
        Public Property Item3 As Double
        Public Sub New()
        End Sub
        Public Sub New(ByVal ValOne As Double, ByVal ValTwo As Double, ByVal ValThr As Double)
            Item1 = ValOne
            Item2 = ValTwo
            Item3 = ValThr
        End Sub
    End Class

#Region "Arithmetic"

    Public Function Add(ByVal ValOne As Double, ByVal ValTwo As Double) As Double
        Return ValOne + ValTwo
    End Function

    Public Function Subtract(ByVal ValOne As Double, ByVal ValTwo As Double) As Double
        Return ValOne - ValTwo
    End Function

    <Extension()>
    Public Function MultiplyBy(ByVal ValOne As Double, ByVal ValTwo As Double) As Double
        Return ValOne * ValTwo
    End Function

    ''' <summary>
    ''' The quotient; dividing by zero gives 0.
    ''' </summary>
    Public Function DivideBy(ByVal ValOne As Double, ByVal ValTwo As Double) As Double
        If ValTwo = 0 Then Return 0.0
        Return ValOne / ValTwo
    End Function

    ''' <summary>
    ''' The sign flipped (a bulge reversed, a slope inverted).
    ''' </summary>
    Public Function Inverted(ByVal ChkVal As Double) As Double
        Return -ChkVal
    End Function

    ''' <summary>
    ''' The value made negative whatever its sign.
    ''' </summary>
    Public Function Negative(ByVal ChkVal As Double) As Double
        Return -Math.Abs(ChkVal)
    End Function

    ''' <summary>
    ''' The remainder of division (VB Mod); dividing by zero gives 0.
    ''' </summary>
    Public Function Remainder(ByVal ChkVal As Double, ByVal DivVal As Double) As Double
        If DivVal = 0 Then Return 0.0
        Return ChkVal Mod DivVal
    End Function

    ''' <summary>
    ''' The difference of the first value from the second as a percent of the second:
    ''' Variance(102, 100) gives 2. A zero second value gives 0.
    ''' </summary>
    Public Function Variance(ByVal ValOne As Double, ByVal ValTwo As Double) As Double
        If ValTwo = 0 Then Return 0.0
        Return Math.Abs((ValOne - ValTwo) / ValTwo) * 100.0
    End Function

#End Region

#Region "Rounding and conversion"

    ''' <summary>
    ''' Rounded to the number of decimals (midpoints away from zero).
    ''' </summary>
    <Extension()>
    Public Function RoundTo(ByVal ChkVal As Double, ByVal NumDec As Integer) As Double
        If Double.IsNaN(ChkVal) OrElse Double.IsInfinity(ChkVal) Then Return ChkVal
        Return Math.Round(ChkVal, Math.Max(0, Math.Min(15, NumDec)), MidpointRounding.AwayFromZero)
    End Function

    ''' <summary>
    ''' Rounded to a multiple of the increment: up (towards +infinity) for a positive increment,
    ''' down for a negative one, so RoundBy(12.3, 5) gives 15 and RoundBy(12.3, -5) gives 10. An
    ''' increment of 0 keeps the value.
    ''' </summary>
    <Extension()>
    Public Function RoundBy(ByVal ChkVal As Double, ByVal IncVal As Double) As Double
        If IncVal = 0 Then Return ChkVal
        Dim AbsInc As Double = Math.Abs(IncVal)
        Dim StpVal As Double = ChkVal / AbsInc
        Dim RndStp As Double = Math.Round(StpVal)
        ' A value already on a multiple (within rounding noise) stays there.
        If Math.Abs(StpVal - RndStp) < 0.000000001 Then Return RndStp * AbsInc
        If IncVal > 0 Then Return Math.Ceiling(StpVal) * AbsInc
        Return Math.Floor(StpVal) * AbsInc
    End Function

    ''' <summary>
    ''' Rounded to the nearest whole number (midpoints away from zero), clamped to Integer.
    ''' </summary>
    Public Function ToInteger(ByVal ChkVal As Double) As Integer
        If Double.IsNaN(ChkVal) Then Return 0
        If ChkVal >= Integer.MaxValue Then Return Integer.MaxValue
        If ChkVal <= Integer.MinValue Then Return Integer.MinValue
        Return CInt(Math.Round(ChkVal, MidpointRounding.AwayFromZero))
    End Function

    ''' <summary>
    ''' Degrees to radians.
    ''' </summary>
    <Extension()>
    Public Function ToRadians(ByVal DegVal As Double) As Double
        Return DegVal * Math.PI / 180.0
    End Function

    ''' <summary>
    ''' Radians to degrees.
    ''' </summary>
    <Extension()>
    Public Function ToDegrees(ByVal RadVal As Double) As Double
        Return RadVal * 180.0 / Math.PI
    End Function

#End Region

#Region "Comparison"

    ''' <summary>
    ''' True when the two values differ by no more than the tolerance.
    ''' </summary>
    <Extension()>
    Public Function FuzzEqual(ByVal ValOne As Double, ByVal ValTwo As Double, Optional ByVal FuzVal As Double = 0.00000001) As Boolean
        Return Math.Abs(ValOne - ValTwo) <= Math.Abs(FuzVal)
    End Function

    ''' <summary>
    ''' True when the value lies between the two limits, inclusive, in either order.
    ''' </summary>
    Public Function Between(ByVal ChkVal As Double, ByVal LimOne As Double, ByVal LimTwo As Double) As Boolean
        Return ChkVal >= Math.Min(LimOne, LimTwo) AndAlso ChkVal <= Math.Max(LimOne, LimTwo)
    End Function

    ''' <summary>
    ''' -1, 0 or 1 as the first value is less than, equal to or greater than the second.
    ''' </summary>
    Public Function Compare(ByVal ValOne As Double, ByVal ValTwo As Double) As Integer
        Return ValOne.CompareTo(ValTwo)
    End Function

    ''' <summary>
    ''' True when both values have the same sign (zero counts as positive).
    ''' </summary>
    Public Function SignCompare(ByVal ValOne As Double, ByVal ValTwo As Double) As Boolean
        Return (ValOne >= 0) = (ValTwo >= 0)
    End Function

#End Region

#Region "Lists"

    ''' <summary>
    ''' The arithmetic mean; an empty list gives 0.
    ''' </summary>
    Public Function Average(ByVal ValLst As List(Of Double)) As Double
        If ValLst Is Nothing OrElse ValLst.Count = 0 Then Return 0.0
        Return ValLst.Average
    End Function

    ''' <summary>
    ''' The mean weighted by the second list (paired by index). Zero total weight gives the plain
    ''' mean.
    ''' </summary>
    Public Function Average(ByVal ValLst As List(Of Double), ByVal WgtLst As List(Of Double)) As Double
        If ValLst Is Nothing OrElse ValLst.Count = 0 Then Return 0.0
        If WgtLst Is Nothing Then Return Average(ValLst)
        Dim SumVal As Double = 0.0, SumWgt As Double = 0.0
        For ValIdx As Integer = 0 To Math.Min(ValLst.Count, WgtLst.Count) - 1
            SumVal += ValLst(ValIdx) * WgtLst(ValIdx)
            SumWgt += WgtLst(ValIdx)
        Next
        If SumWgt = 0 Then Return Average(ValLst)
        Return SumVal / SumWgt
    End Function

    ''' <summary>
    ''' True when every value equals the first (an empty list is flat).
    ''' </summary>
    Public Function IsFlat(ByVal ValLst As List(Of Double)) As Boolean
        Return ValLst.All(Function(Val) Val = ValLst(0))
    End Function

    ''' <summary>
    ''' The smallest value; an empty list gives 0.
    ''' </summary>
    <Extension()>
    Public Function Minimum(ByVal ValLst As List(Of Double)) As Double
        If ValLst Is Nothing OrElse ValLst.Count = 0 Then Return 0.0
        Return ValLst.Min
    End Function

    ''' <summary>
    ''' The largest value; an empty list gives 0.
    ''' </summary>
    <Extension()>
    Public Function Maximum(ByVal ValLst As List(Of Double)) As Double
        If ValLst Is Nothing OrElse ValLst.Count = 0 Then Return 0.0
        Return ValLst.Max
    End Function

    ''' <summary>
    ''' The middle value (mean of the two middle values for an even count); empty gives 0.
    ''' </summary>
    Public Function Median(ByVal ValLst As List(Of Double)) As Double
        If ValLst Is Nothing OrElse ValLst.Count = 0 Then Return 0.0
        Dim SrtLst As New List(Of Double)(ValLst)
        SrtLst.Sort()
        Dim MidIdx As Integer = SrtLst.Count \ 2
        If SrtLst.Count Mod 2 = 1 Then Return SrtLst(MidIdx)
        Return (SrtLst(MidIdx - 1) + SrtLst(MidIdx)) / 2.0
    End Function

    ''' <summary>
    ''' The sum.
    ''' </summary>
    Public Function Total(ByVal ValLst As List(Of Double)) As Double
        If ValLst Is Nothing Then Return 0.0
        Return ValLst.Sum
    End Function

    ''' <summary>
    ''' The list value nearest the target. With IsAng the values are azimuths in degrees and the
    ''' distance goes round the circle (359 is 2 from 1). An empty list gives the target.
    ''' </summary>
    <Extension()>
    Public Function Closest(ByVal ValLst As List(Of Double), ByVal TarVal As Double, Optional ByVal IsAng As Boolean = False) As Double
        If ValLst Is Nothing OrElse ValLst.Count = 0 Then Return TarVal
        Dim BstVal As Double = ValLst(0)
        Dim BstDif As Double = Double.MaxValue
        For Each CurVal As Double In ValLst
            Dim CurDif As Double = Math.Abs(CurVal - TarVal)
            If IsAng Then
                CurDif = CurDif Mod 360.0
                If CurDif > 180.0 Then CurDif = 360.0 - CurDif
            End If
            If CurDif < BstDif Then
                BstDif = CurDif
                BstVal = CurVal
            End If
        Next
        Return BstVal
    End Function

    ''' <summary>
    ''' Adds the value unless the list already holds it.
    ''' </summary>
    Public Sub CheckAdd(ByVal ValLst As List(Of Double), ByVal AddVal As Double)
        If ValLst Is Nothing Then Exit Sub
        If Not ValLst.Contains(AddVal) Then ValLst.Add(AddVal)
    End Sub

    ''' <summary>
    ''' Adds the values from BegVal to EndVal (inclusive, within rounding) at the step.
    ''' </summary>
    Public Sub AddRange(ByVal ValLst As List(Of Double), ByVal BegVal As Double, ByVal EndVal As Double, ByVal StpVal As Double)
        If ValLst Is Nothing OrElse StpVal = 0 Then Exit Sub
        Dim UseStp As Double = If(EndVal >= BegVal, Math.Abs(StpVal), -Math.Abs(StpVal))
        Dim StpCnt As Integer = CInt(Math.Floor(Math.Abs((EndVal - BegVal) / UseStp) + 0.000000001))
        For StpIdx As Integer = 0 To StpCnt
            ValLst.Add(BegVal + StpIdx * UseStp)
        Next
    End Sub

    ''' <summary>
    ''' Makes the list hold exactly the given number of entries, all set to the value.
    ''' </summary>
    Public Sub SetValues(ByVal ValLst As List(Of Double), ByVal ValCnt As Integer, ByVal SetVal As Double)
        If ValLst Is Nothing Then Exit Sub
        ValLst.Clear()
        For ValIdx As Integer = 1 To ValCnt
            ValLst.Add(SetVal)
        Next
    End Sub

    ''' <summary>
    ''' Appends the value the given number of times.
    ''' </summary>
    Public Sub AddValues(ByVal ValLst As List(Of Double), ByVal ValCnt As Integer, ByVal AddVal As Double)
        If ValLst Is Nothing Then Exit Sub
        For ValIdx As Integer = 1 To ValCnt
            ValLst.Add(AddVal)
        Next
    End Sub

#End Region

End Module
