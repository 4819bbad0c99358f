' Stand-in for the CAD host (not the real host API): the old-style 2D polyline entity.
Imports Teigha.Geometry

Namespace Teigha.DatabaseServices

    ''' <summary>
    ''' A planar polyline whose vertices are objects of their own (Vertex2d), owned by it in the
    ''' database. Positions are in the plane of its normal, at its elevation; each vertex carries the
    ''' bulge of the segment starting at it. The parameter is the vertex index plus the fraction along
    ''' the segment. A fit or spline type is kept as a property; the shape runs through the vertices.
    ''' For Each over it yields the vertex ids (vertex objects while it is outside a database).
    ''' </summary>
    Partial Public Class Polyline2d
        Inherits Curve
        Implements IEnumerable

        Private Vts As New VtxSet(Of Vertex2d)
        Private IsClosed As Boolean
        Private Nrm As Vector3d = New Vector3d(0, 0, 1)

        Public Property PolyType As Poly2dType = Poly2dType.SimplePoly
        Public Property Elevation As Double
        Public Property Thickness As Double
        Public Property DefaultStartWidth As Double
        Public Property DefaultEndWidth As Double

        Public Sub New()
        End Sub

        ''' <summary>A polyline through the points (their X and Y in its plane) at an elevation, with widths and bulges (Nothing for none).</summary>
        Public Sub New(polyType As Poly2dType, vertices As Point3dCollection, elevation As Double, closed As Boolean, startWidth As Double, endWidth As Double, bulges As IEnumerable(Of Double))
            Me.PolyType = polyType : Me.Elevation = elevation : IsClosed = closed
            DefaultStartWidth = startWidth : DefaultEndWidth = endWidth
            Dim Blg As List(Of Double) = If(bulges Is Nothing, New List(Of Double), bulges.ToList())
            For I As Integer = 0 To vertices.Count - 1
                Vts.Append(Me, New Vertex2d() With {.Position = New Point3d(vertices(I).X, vertices(I).Y, elevation),
                    .Bulge = If(I < Blg.Count, Blg(I), 0.0), .StartWidth = startWidth, .EndWidth = endWidth})
            Next
        End Sub

        Public Property Normal As Vector3d
            Get
                Return Nrm
            End Get
            Set(value As Vector3d)
                Nrm = NormalOrZ(value)
            End Set
        End Property

        Public Overrides Property Closed As Boolean
            Get
                Return IsClosed
            End Get
            Set(value As Boolean)
                IsClosed = value
            End Set
        End Property

        ''' <summary>The vertices that are not erased, in order.</summary>
        Friend Function Vertices() As List(Of Vertex2d)
            Return Vts.Items(Me)
        End Function

        ''' <summary>Adds a vertex at the end; its id once the polyline is in a database.</summary>
        Public Function AppendVertex(vertexToAppend As Vertex2d) As ObjectId
            Return Vts.Append(Me, vertexToAppend)
        End Function

        Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
            Return Vts.Enumerate(Me)
        End Function

        ''' <summary>The width shared by every segment (0 when they differ); setting it gives every segment that width.</summary>
        Public Property ConstantWidth As Double
            Get
                Dim Lst As List(Of Vertex2d) = Vertices()
                If Lst.Count = 0 Then Return DefaultStartWidth
                Dim W As Double = Lst(0).StartWidth
                Return If(Lst.All(Function(V) V.StartWidth = W AndAlso V.EndWidth = W), W, 0.0)
            End Get
            Set(value As Double)
                DefaultStartWidth = value : DefaultEndWidth = value
                For Each V In Vertices()
                    VtxSet(Of Vertex2d).Touch(V)
                    V.StartWidth = value : V.EndWidth = value
                Next
            End Set
        End Property

        Public ReadOnly Property Length As Double
            Get
                Return CurveLength
            End Get
        End Property

        Private Function World(v As Vertex2d) As Point3d
            Return OcsToWcs(v.Position.X, v.Position.Y, Elevation, Nrm)
        End Function

        Friend Overrides Function Pieces() As List(Of CrvSeg)
            Dim Lst As List(Of Vertex2d) = Vertices()
            Dim Res As New List(Of CrvSeg)
            Dim Cnt As Integer = Lst.Count
            If Cnt < 2 Then Return Res
            Dim Last As Integer = If(IsClosed, Cnt - 1, Cnt - 2)
            For I As Integer = 0 To Last
                Res.Add(CrvSeg.Bulged(World(Lst(I)), World(Lst((I + 1) Mod Cnt)), Lst(I).Bulge, Nrm))
            Next
            Return Res
        End Function

        Friend Overrides Function OnlyPoint() As Point3d
            Dim Lst As List(Of Vertex2d) = Vertices()
            If Lst.Count = 0 Then Throw New Teigha.Runtime.Exception(Teigha.Runtime.ErrorStatus.InvalidInput, "eInvalidInput")
            Return World(Lst(0))
        End Function

        Public Overrides ReadOnly Property IsPlanar As Boolean
            Get
                Return True
            End Get
        End Property

        Public Overrides Sub TransformBy(transform As Matrix3d)
            Dim Lst As List(Of Vertex2d) = Vertices()
            Dim Pts As List(Of Point3d) = Lst.Select(Function(V) XPnt(transform, World(V))).ToList()
            Dim Org As Point3d = XPnt(transform, OcsToWcs(0, 0, Elevation, Nrm))
            Dim Scl As Double = XScale(transform)
            Dim Mir As Boolean = XDet(transform) < 0
            Nrm = XNormal(transform, Nrm)
            Elevation = WcsToOcs(Org, Nrm).Z
            Thickness *= Scl
            For I As Integer = 0 To Lst.Count - 1
                Dim V As Vertex2d = Lst(I)
                VtxSet(Of Vertex2d).Touch(V)
                Dim P As Point3d = WcsToOcs(Pts(I), Nrm)
                V.Position = New Point3d(P.X, P.Y, Elevation)
                If Mir Then V.Bulge = -V.Bulge
                V.StartWidth *= Scl : V.EndWidth *= Scl
            Next
        End Sub

        Friend Overrides Sub DetachParts(source As Entity)
            Vts = DirectCast(source, Polyline2d).Vts.Detached(source)
        End Sub

        ''' <summary>Sets the vertices (outside any database) from pieces running one after another in this polyline's plane.</summary>
        Friend Sub SetFromPieces(pcs As List(Of CrvSeg), closeIt As Boolean)
            Vts = New VtxSet(Of Vertex2d)
            For Each S In pcs
                Dim P As Point3d = WcsToOcs(S.StartPnt, Nrm)
                Vts.Append(Me, New Vertex2d() With {.Position = New Point3d(P.X, P.Y, Elevation), .Bulge = S.BulgeAbout(Nrm)})
            Next
            If pcs.Count > 0 AndAlso Not closeIt Then
                Dim P As Point3d = WcsToOcs(pcs(pcs.Count - 1).EndPnt, Nrm)
                Vts.Append(Me, New Vertex2d() With {.Position = New Point3d(P.X, P.Y, Elevation)})
            End If
            IsClosed = closeIt
        End Sub

        Friend Overrides Function MakePart(pa As Double, pb As Double) As Curve
            Dim Part As New Polyline2d() With {.Nrm = Nrm, .Elevation = Elevation, .Thickness = Thickness, .PolyType = PolyType}
            Part.SetFromPieces(PiecesBetween(pa, pb), False)
            Return Part
        End Function

        ''' <summary>Runs the polyline the other way: vertices in reverse order, bulges turned over, widths swapped.</summary>
        Public Overrides Sub ReverseCurve()
            Dim Lst As List(Of Vertex2d) = Vertices()
            Dim Cnt As Integer = Lst.Count
            If Cnt < 2 Then Return
            ' The segment leaving vertex i in the new run is the old segment arriving at it, backwards.
            Dim Blg As Double() = Lst.Select(Function(V) V.Bulge).ToArray()
            Dim Sw As Double() = Lst.Select(Function(V) V.StartWidth).ToArray()
            Dim Ew As Double() = Lst.Select(Function(V) V.EndWidth).ToArray()
            For I As Integer = 0 To Cnt - 1
                Dim Prv As Integer = If(I > 0, I - 1, If(IsClosed, Cnt - 1, -1))
                VtxSet(Of Vertex2d).Touch(Lst(I))
                Lst(I).Bulge = If(Prv < 0, 0, -Blg(Prv))
                Lst(I).StartWidth = If(Prv < 0, 0, Ew(Prv))
                Lst(I).EndWidth = If(Prv < 0, 0, Sw(Prv))
            Next
            Vts.Reverse(Me, IsClosed)
        End Sub

        ''' <summary>A new 2D polyline carried along a direction onto a plane: moved when the plane is parallel to its own, else its vertices carried over with their bulges.</summary>
        Public Overrides Function GetProjectedCurve(planeToProjectOn As Plane, projectionDirection As Vector3d) As Curve
            If SamePlaneDir(planeToProjectOn, Nrm) Then Return MovedOnto(planeToProjectOn, projectionDirection)
            Dim Res As New Polyline2d() With {.Nrm = planeToProjectOn.Normal, .PolyType = PolyType, .Thickness = Thickness, .IsClosed = IsClosed}
            Res.SetPropertiesFrom(Me)
            For Each V In Vertices()
                Dim P As Point3d = WcsToOcs(ProjPnt(World(V), planeToProjectOn, projectionDirection), Res.Nrm)
                Res.Elevation = P.Z
                Res.Vts.Append(Res, New Vertex2d() With {.Position = P, .Bulge = V.Bulge, .StartWidth = V.StartWidth, .EndWidth = V.EndWidth})
            Next
            Return Res
        End Function

        ''' <summary>A line or an arc for each segment (zero-length ones left out), with the polyline's properties.</summary>
        Friend Overrides Function ExplodeParts() As List(Of Entity)
            Return Pieces().Where(Function(S) S.Length > 1.0E-12).Select(Function(S) DirectCast(SegEntity(S, Nrm, Me), Entity)).ToList()
        End Function

        Friend Overrides ReadOnly Property DxfName As String
            Get
                Return "POLYLINE"
            End Get
        End Property

        Public Overrides Function Describe() As String
            Dim Lst As List(Of Vertex2d) = Vertices()
            Dim Sb As New Text.StringBuilder()
            Sb.Append(If(IsClosed, "closed", "open")).Append(" 2D vertices ").Append(Lst.Count.ToString())
            For Each V In Lst
                Sb.Append(" ").Append(FmtPt(World(V)))
                If V.Bulge <> 0 Then Sb.Append(" bulge ").Append(Fmt(V.Bulge))
            Next
            Sb.Append(" length ").Append(Fmt(Length))
            Return Sb.ToString()
        End Function

        Protected Friend Overrides Function CloneForUndo() As DBObject
            Dim Copy As Polyline2d = DirectCast(MyBase.CloneForUndo(), Polyline2d)
            Copy.Vts = Vts.Copy()
            Return Copy
        End Function
    End Class

End Namespace
