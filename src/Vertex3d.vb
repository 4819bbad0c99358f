' Holds a point together with a bulge value and an integer type. Each constructor sets the values
' it is given and leaves the rest at Nothing, which means the type's default and zero for the
' numbers.
Imports Teigha.Geometry
Public Class Vertex3d
    Property Point As Point3d
    Property Bulge As Double
    Property Type As Integer

    Sub New()
        _Point = Nothing
        _Bulge = Nothing
        _Type = Nothing
    End Sub
    Sub New(PntLoc As Point3d)
        _Point = PntLoc
        _Bulge = Nothing
        _Type = Nothing
    End Sub
    Sub New(PntLoc As Point3d, BulFac As Double)
        _Point = PntLoc
        _Bulge = BulFac
        _Type = Nothing
    End Sub
    Sub New(PntLoc As Point3d, BulFac As Double, VtxTyp As Integer)
        _Point = PntLoc
        _Bulge = BulFac
        _Type = VtxTyp
    End Sub
End Class
