' Replacement for the DotNetSupp support library (GenMath), written from its callers in src/.

''' <summary>
''' Angle conventions. A math angle is in radians, counter-clockwise from the X axis (east), as the
''' CAD host gives rotations and GetAngle results. An azimuth is in degrees, clockwise from north
''' (the Y axis), in [0, 360).
''' </summary>
Public Module GenMath

    ''' <summary>
    ''' Math angle (radians, counter-clockwise from east) to azimuth (degrees, clockwise from
    ''' north): 0 gives 90, Pi/2 gives 0, Pi gives 270.
    ''' </summary>
    Public Function Math2Azimuth(ByVal MthAng As Double) As Double
        Return AzimuthNormal(90.0 - MthAng * 180.0 / Math.PI)
    End Function

    ''' <summary>
    ''' Azimuth (degrees, clockwise from north) to math angle (radians, counter-clockwise from
    ''' east) in [0, 2 Pi): 0 gives Pi/2, 90 gives 0, 180 gives 3 Pi/2.
    ''' </summary>
    Public Function Azimuth2Math(ByVal AziDeg As Double) As Double
        Return AzimuthNormal(90.0 - AziDeg) * Math.PI / 180.0
    End Function

    ''' <summary>
    ''' Degrees to radians.
    ''' </summary>
    Public Function Deg2Rad(ByVal DegVal As Double) As Double
        Return DegVal * Math.PI / 180.0
    End Function

    ''' <summary>
    ''' An azimuth brought into [0, 360): -90 gives 270, 450 gives 90.
    ''' </summary>
    Public Function AzimuthNormal(ByVal AziDeg As Double) As Double
        Dim RetVal As Double = AziDeg Mod 360.0
        If RetVal < 0 Then RetVal += 360.0
        If RetVal >= 360.0 Then RetVal -= 360.0
        Return RetVal
    End Function

    ''' <summary>
    ''' The south azimuth (measured from south): the azimuth turned by 180 degrees, in [0, 360).
    ''' </summary>
    Public Function AzimuthSouth(ByVal AziDeg As Double) As Double
        Return AzimuthNormal(AziDeg + 180.0)
    End Function

    ''' <summary>
    ''' Arc sine in radians; the argument is held to [-1, 1] so rounding noise does not give NaN.
    ''' </summary>
    Public Function ArcSin(ByVal SinVal As Double) As Double
        Return Math.Asin(Math.Max(-1.0, Math.Min(1.0, SinVal)))
    End Function

    ''' <summary>
    ''' Arc cosine in radians; the argument is held to [-1, 1] so rounding noise does not give NaN.
    ''' </summary>
    Public Function ArcCosine(ByVal CosVal As Double) As Double
        Return Math.Acos(Math.Max(-1.0, Math.Min(1.0, CosVal)))
    End Function

End Module
