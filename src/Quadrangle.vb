' Models a four-cornered shape from four 3D corner points kept in order A, B, C, D, with the edges
' running A→B→C→D→A. It can report its vertex average, list its corners or edges, test overlap
' with another quadrangle and build an inset or outset copy. The overlap test builds temporary
' closed polylines from both shapes and asks the CAD geometry engine for crossing points. Offset
' moves each corner along its two adjacent edges using the SupExtMath helpers, so the result
' depends on the corners being given in order around the shape.
Imports Teigha.Geometry

Public Class Quadrangle
    Private _P1 As Point3d
    Private _P2 As Point3d
    Private _P3 As Point3d
    Private _P4 As Point3d
    Public Property PointA As Point3d
        Get
            Return _P1
        End Get
        Set(value As Point3d)
            _P1 = value
        End Set
    End Property
    Public Property PointB As Point3d
        Get
            Return _P2
        End Get
        Set(value As Point3d)
            _P2 = value
        End Set
    End Property
    Public Property PointC As Point3d
        Get
            Return _P3
        End Get
        Set(value As Point3d)
            _P3 = value
        End Set
    End Property
    Public Property PointD As Point3d
        Get
            Return _P4
        End Get
        Set(value As Point3d)
            _P4 = value
        End Set
    End Property
    Public ReadOnly Property Centroid() As Point3d
        Get
            ' This is the mean of the four corners, not the area centroid, so the two differ for
            ' shapes that are not parallelograms; e.g. (0,0),(4,0),(4,2),(0,2) gives (2,1,0).
            Dim X As Double = (_P1.X + _P2.X + _P3.X + _P4.X) / 4
            Dim Y As Double = (_P1.Y + _P2.Y + _P3.Y + _P4.Y) / 4
            Dim Z As Double = (_P1.Z + _P2.Z + _P3.Z + _P4.Z) / 4
            Return New Teigha.Geometry.Point3d(X, Y, Z)
        End Get
    End Property
    Public Function Intersects(ByVal ChkQua As Quadrangle) As Boolean
        ' Each shape goes through To2D into a closed lightweight polyline that is never added to a
        ' database, so it is disposed here once the crossings are found.
        Dim MainPoly As New Teigha.DatabaseServices.Polyline(4)
        MainPoly.AddVertexAt(0, SupExtPoint3d.To2D(_P1), 0, 0, 0)
        MainPoly.AddVertexAt(1, SupExtPoint3d.To2D(_P2), 0, 0, 0)
        MainPoly.AddVertexAt(2, SupExtPoint3d.To2D(_P3), 0, 0, 0)
        MainPoly.AddVertexAt(3, SupExtPoint3d.To2D(_P4), 0, 0, 0)
        MainPoly.Closed = True
        '
        Dim ChkPoly As New Teigha.DatabaseServices.Polyline(4)
        ChkPoly.AddVertexAt(0, SupExtPoint3d.To2D(ChkQua.PointA), 0, 0, 0)
        ChkPoly.AddVertexAt(1, SupExtPoint3d.To2D(ChkQua.PointB), 0, 0, 0)
        ChkPoly.AddVertexAt(2, SupExtPoint3d.To2D(ChkQua.PointC), 0, 0, 0)
        ChkPoly.AddVertexAt(3, SupExtPoint3d.To2D(ChkQua.PointD), 0, 0, 0)
        ChkPoly.Closed = True
        '
        Dim ColPntLst As New Point3dCollection
        ' Only edge crossings or touches produce points, so a quadrangle lying wholly inside the
        ' other yields an empty collection and returns False.
        Call MainPoly.IntersectWith(ChkPoly, Teigha.DatabaseServices.Intersect.OnBothOperands, ColPntLst, IntPtr.Zero, IntPtr.Zero)
        MainPoly.Dispose()
        ChkPoly.Dispose()
        '
        Return (ColPntLst.Count > 0)
    End Function
    Public Sub New(ByVal P1 As Point3d, ByVal P2 As Point3d, ByVal P3 As Point3d, ByVal P4 As Point3d)
        _P1 = P1
        _P2 = P2
        _P3 = P3
        _P4 = P4
    End Sub
    Public Sub New(ByVal PntLst As List(Of Point3d))
        ' Any count other than four leaves all corners at the default Point3d (0,0,0) rather than
        ' raising an error.
        If PntLst.Count = 4 Then
            _P1 = PntLst(0)
            _P2 = PntLst(1)
            _P3 = PntLst(2)
            _P4 = PntLst(3)
        End If
    End Sub
    Public Function Offset(ByVal OfsDis As Double) As Quadrangle

        ' Each new corner is moved twice by OfsDis, first along the azimuth from one neighbour to
        ' the corner, then along the azimuth from the other neighbour, so each corner shifts along
        ' both of its edges.
        Dim NewP1 As Point3d = SupExtMath.PntPolar(_P1, SupExtMath.Azimuth(_P2, _P1), OfsDis, Double.MinValue)
        NewP1 = SupExtMath.PntPolar(NewP1, SupExtMath.Azimuth(_P4, _P1), OfsDis, Double.MinValue)

        Dim NewP2 As Point3d = SupExtMath.PntPolar(_P2, SupExtMath.Azimuth(_P1, _P2), OfsDis, Double.MinValue)
        NewP2 = SupExtMath.PntPolar(NewP2, SupExtMath.Azimuth(_P3, _P2), OfsDis, Double.MinValue)

        Dim NewP3 As Point3d = SupExtMath.PntPolar(_P3, SupExtMath.Azimuth(_P4, _P3), OfsDis, Double.MinValue)
        NewP3 = SupExtMath.PntPolar(NewP3, SupExtMath.Azimuth(_P2, _P3), OfsDis, Double.MinValue)

        Dim NewP4 As Point3d = SupExtMath.PntPolar(_P4, SupExtMath.Azimuth(_P3, _P4), OfsDis, Double.MinValue)
        NewP4 = SupExtMath.PntPolar(NewP4, SupExtMath.Azimuth(_P1, _P4), OfsDis, Double.MinValue)

        Return New Quadrangle(NewP1, NewP2, NewP3, NewP4)
    End Function
    Public ReadOnly Property Points() As List(Of Point3d)
        Get
            ' A fresh list is built on each read, so changing it does not alter the corners.
            Return New List(Of Point3d)({_P1, _P2, _P3, _P4})
        End Get
    End Property
    Public ReadOnly Property Segments() As List(Of Segment)
        Get
            ' The last segment joins D back to A, closing the loop.
            Return New List(Of Segment)() From {New Segment(_P1, _P2),
                                                New Segment(_P2, _P3),
                                                New Segment(_P3, _P4),
                                                New Segment(_P4, _P1)}
        End Get
    End Property
End Class
