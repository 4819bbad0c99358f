' Tests whether a vector equals the world Z axis (IsNormal) or its opposite (IsInverted), after
' rounding each component to 8 decimals with GenDouble.RoundTo.
Imports Teigha.Geometry
Imports DotNetSupp

Public Module SupExtVector3d

#Region "Functions"

    Public Function IsNormal(ByVal ChkVec As Vector3d) As Boolean
        Dim RtnVal As Boolean

        RtnVal = False
        ' Unit length is required: (0,0,0.999999999) rounds to (0,0,1) and passes, but (0,0,2)
        ' fails even though it is parallel.
        If GenDouble.RoundTo(ChkVec.X, 8).Equals(0.0) Then
            If GenDouble.RoundTo(ChkVec.Y, 8).Equals(0.0) Then
                If GenDouble.RoundTo(ChkVec.Z, 8).Equals(1.0) Then
                    RtnVal = True
                End If
            End If
        End If

        Return RtnVal

    End Function

    <Extension()>
    Public Function IsInverted(ByVal ChkVec As Vector3d) As Boolean
        Dim RtnVal As Boolean

        RtnVal = False
        If GenDouble.RoundTo(ChkVec.X, 8).Equals(0.0) Then
            If GenDouble.RoundTo(ChkVec.Y, 8).Equals(0.0) Then
                If GenDouble.RoundTo(ChkVec.Z, 8).Equals(-1.0) Then
                    RtnVal = True
                End If
            End If
        End If

        Return RtnVal

    End Function

#End Region

End Module
