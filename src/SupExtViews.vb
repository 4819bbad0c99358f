' Fits a view table record to a rectangle given by its corner points, taking size and twist from
' its sides and placing the centre in display coordinates.
Imports Teigha.Geometry
Imports Teigha.DatabaseServices
Imports DotNetSupp

Public Module SupExtViews

#Region "Functions"

    ''' <summary>
    ''' PntLst needs at least four corners in order, with points 0 and 2 opposite; for
    ''' (0,0),(0,10),(20,10),(20,0) the centre is (10,5), height 10, width 20.
    ''' </summary>
    Public Sub SetByRectangle(ByRef VueRec As ViewTableRecord, ByVal PntLst As List(Of Point3d))
        Dim PorDimPnt As Point3d
        Dim CenPntTmp As Point3d
        Dim UcsToTgt As Matrix3d

        ' Porters Dimensions
        PorDimPnt = HalfWayTo(PntLst(0), PntLst(2))

        ' Settings UCS\Ziel\Dimensions\Twist
        VueRec.CenterPoint = SupExtPoint3d.To2D(PorDimPnt)
        VueRec.Height = Distance(PntLst(0), PntLst(1), False)
        VueRec.Width = Distance(PntLst(0), PntLst(3), False)
        VueRec.ViewTwist = (-GenMath.Azimuth2Math(Azimuth(PntLst(0), PntLst(3))))
        VueRec.Target = New Point3d(0, 0, 0)

        ' UCS to World
        VueRec.SetUcsToWorld()

        ' Übersetzung / ViewMatrix
        Dim TgtToDir As Matrix3d = Matrix3d.PlaneToWorld(VueRec.ViewDirection)
        TgtToDir = TgtToDir.PreMultiplyBy(Matrix3d.Displacement(VueRec.Target - Point3d.Origin))
        TgtToDir = TgtToDir.PreMultiplyBy(Matrix3d.Rotation(-VueRec.ViewTwist, VueRec.ViewDirection, VueRec.Target))
        ' The product maps display coordinates to world through direction, target and twist, and
        ' its inverse brings the centre into the display frame.
        UcsToTgt = TgtToDir.Inverse()

        ' Porters Dimensions to Target
        CenPntTmp = PorDimPnt.TransformBy(UcsToTgt)
        VueRec.CenterPoint = SupExtPoint3d.To2D(CenPntTmp)

    End Sub

#End Region

End Module
