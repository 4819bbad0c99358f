''' <summary>
''' Helpers for judging and averaging the three factors of a Scale3d. AllEqual compares the doubles
''' exactly, while Equal first rounds each factor to NumDec places with GenDouble.RoundTo. Average
''' treats a zero Z as a 2D scale and averages only X and Y, e.g. (2,4,0) gives 3 but (2,4,6) gives
''' 4. Average2d always ignores Z.
''' </summary>
Public Module SupExtScale3d

    Public Function AllEqual(ByVal SclFac As Teigha.Geometry.Scale3d) As Boolean
        Return SclFac.X.Equals(SclFac.Y) AndAlso SclFac.Y.Equals(SclFac.Z)
    End Function
    Public Function Average(ByVal SclFac As Teigha.Geometry.Scale3d) As Double
        Dim Result As Double
        If SclFac.Z.Equals(0.0) Then
            Result = (SclFac.X + SclFac.Y) * 0.5
        Else
            Result = (SclFac.X + SclFac.Y + SclFac.Z) / 3.0
        End If
        Return Result
    End Function
    Public Function Average2d(ByVal SclFac As Teigha.Geometry.Scale3d) As Double
        Return (SclFac.X + SclFac.Y) * 0.5
    End Function
    Public Function Equal(ByVal SclFac As Teigha.Geometry.Scale3d, ByVal NumDec As Integer) As Boolean
        Dim Result As Boolean = False
        If DotNetSupp.GenDouble.RoundTo(SclFac.X, NumDec).Equals(DotNetSupp.GenDouble.RoundTo(SclFac.Y, NumDec)) Then
            If DotNetSupp.GenDouble.RoundTo(SclFac.Y, NumDec).Equals(DotNetSupp.GenDouble.RoundTo(SclFac.Z, NumDec)) Then
                Result = True
            End If
        End If
        Return Result
    End Function

End Module
