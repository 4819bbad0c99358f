' Stand-in for the CAD host (not the real host API): the 3D polyline entity.
Imports Teigha.Geometry

Namespace Teigha.DatabaseServices

    ''' <summary>
    ''' A polyline of straight segments through world points, each an object of its own
    ''' (PolylineVertex3d) owned by it in the database. A spline type keeps the given points as
    ''' control vertices and runs through generated fit vertices (8 per span) of the quadratic or
    ''' cubic B-spline. The parameter is the index of the (non-control) vertex plus the fraction along
    ''' the segment. For Each over it yields the vertex ids (vertex objects while it is outside a database).
    ''' </summary>
    Partial Public Class Polyline3d
        Inherits Curve
        Implements IEnumerable

        ''' <summary>Fit vertices generated per span of a spline-fit polyline.</summary>
        Private Const SplineSegs As Integer = 8

        Private Vts As New VtxSet(Of PolylineVertex3d)
        Private IsClosed As Boolean
        Private PlyTyp As Poly3dType = Poly3dType.SimplePoly

        Public Sub New()
        End Sub

        ''' <summary>A polyline through the points; a spline type takes them as control vertices.</summary>
        Public Sub New(polyType As Poly3dType, vertices As Point3dCollection, closed As Boolean)
            Init(polyType, vertices, closed)
        End Sub

        ''' <summary>Sets type, vertices and closure (the constructors' work).</summary>
        Friend Sub Init(polyType As Poly3dType, vertices As IEnumerable(Of Point3d), closed As Boolean)
            PlyTyp = polyType : IsClosed = closed
            Dim Pts As List(Of Point3d) = vertices.ToList()
            If polyType = Poly3dType.SimplePoly Then
                For Each P In Pts : Vts.Append(Me, New PolylineVertex3d(P)) : Next
                Return
            End If
            For Each P In Pts
                Dim V As New PolylineVertex3d(P)
                V.SetVertexType(Vertex3dType.ControlVertex)
                Vts.Append(Me, V)
            Next
            For Each P In BSpline(Pts, If(polyType = Poly3dType.QuadSplinePoly, 2, 3), closed)
                Dim V As New PolylineVertex3d(P)
                V.SetVertexType(Vertex3dType.FitVertex)
                Vts.Append(Me, V)
            Next
        End Sub

        ''' <summary>Points along the uniform B-spline of the control points: clamped at the ends when open, periodic when closed.</summary>
        Private Shared Function BSpline(ctl As List(Of Point3d), degree As Integer, closed As Boolean) As List(Of Point3d)
            Dim Res As New List(Of Point3d)
            Dim N As Integer = ctl.Count
            If N < 2 Then Return New List(Of Point3d)(ctl)
            Dim Deg As Integer = Math.Min(degree, N - 1)
            Dim Cp As New List(Of Point3d)(ctl)
            Dim Knots As New List(Of Double)
            Dim T0 As Double, T1 As Double
            If closed Then
                For I As Integer = 0 To Deg - 1 : Cp.Add(ctl(I)) : Next
                For I As Integer = 0 To Cp.Count + Deg : Knots.Add(I) : Next
                T0 = Deg : T1 = N + Deg
            Else
                For I As Integer = 0 To Deg : Knots.Add(0) : Next
                For I As Integer = 1 To N - Deg - 1 : Knots.Add(I) : Next
                For I As Integer = 0 To Deg : Knots.Add(N - Deg) : Next
                T0 = 0 : T1 = N - Deg
            End If
            Dim Steps As Integer = CInt(SplineSegs * (T1 - T0))
            Dim Last As Integer = If(closed, Steps - 1, Steps)
            For K As Integer = 0 To Last
                Res.Add(DeBoor(Cp, Knots, Deg, T0 + (T1 - T0) * K / Steps))
            Next
            Return Res
        End Function

        Private Shared Function DeBoor(cp As List(Of Point3d), knots As List(Of Double), deg As Integer, t As Double) As Point3d
            ' The knot span holding t (the last span for the end value).
            Dim S As Integer = deg
            While S < cp.Count - 1 AndAlso t >= knots(S + 1)
                S += 1
            End While
            Dim D(deg) As Point3d
            For J As Integer = 0 To deg : D(J) = cp(S - deg + J) : Next
            For R As Integer = 1 To deg
                For J As Integer = deg To R Step -1
                    Dim I As Integer = S - deg + J
                    Dim Den As Double = knots(I + deg - R + 1) - knots(I)
                    Dim A As Double = If(Den = 0, 0, (t - knots(I)) / Den)
                    D(J) = New Point3d((1 - A) * D(J - 1).X + A * D(J).X, (1 - A) * D(J - 1).Y + A * D(J).Y, (1 - A) * D(J - 1).Z + A * D(J).Z)
                Next
            Next
            Return D(deg)
        End Function

        Public ReadOnly Property PolyType As Poly3dType
            Get
                Return PlyTyp
            End Get
        End Property

        Public Overrides Property Closed As Boolean
            Get
                Return IsClosed
            End Get
            Set(value As Boolean)
                IsClosed = value
            End Set
        End Property

        ''' <summary>The vertices that are not erased, in order, control vertices included.</summary>
        Friend Function Vertices() As List(Of PolylineVertex3d)
            Return Vts.Items(Me)
        End Function

        ''' <summary>The points the polyline runs through: every vertex but a spline's control vertices.</summary>
        Friend Function PathPoints() As List(Of Point3d)
            Return Vertices().Where(Function(V) V.VertexType <> Vertex3dType.ControlVertex).Select(Function(V) V.Position).ToList()
        End Function

        Public Function AppendVertex(vertexToAppend As PolylineVertex3d) As ObjectId
            Return Vts.Append(Me, vertexToAppend)
        End Function

        Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
            Return Vts.Enumerate(Me)
        End Function

        Public ReadOnly Property Length As Double
            Get
                Return CurveLength
            End Get
        End Property

        Friend Overrides Function Pieces() As List(Of CrvSeg)
            Dim Pts As List(Of Point3d) = PathPoints()
            Dim Res As New List(Of CrvSeg)
            Dim Cnt As Integer = Pts.Count
            If Cnt < 2 Then Return Res
            Dim Last As Integer = If(IsClosed, Cnt - 1, Cnt - 2)
            For I As Integer = 0 To Last : Res.Add(CrvSeg.Lin(Pts(I), Pts((I + 1) Mod Cnt))) : Next
            Return Res
        End Function

        Friend Overrides Function OnlyPoint() As Point3d
            Dim Pts As List(Of Point3d) = PathPoints()
            If Pts.Count = 0 Then Throw New Teigha.Runtime.Exception(Teigha.Runtime.ErrorStatus.InvalidInput, "eInvalidInput")
            Return Pts(0)
        End Function

        Public Overrides Sub TransformBy(transform As Matrix3d)
            For Each V In Vertices()
                VtxSet(Of PolylineVertex3d).Touch(V)
                V.Position = XPnt(transform, V.Position)
            Next
        End Sub

        Friend Overrides Sub DetachParts(source As Entity)
            Vts = DirectCast(source, Polyline3d).Vts.Detached(source)
        End Sub

        Friend Overrides Function MakePart(pa As Double, pb As Double) As Curve
            Dim Pcs As List(Of CrvSeg) = PiecesBetween(pa, pb)
            Dim Pts As New List(Of Point3d)
            For Each S In Pcs : Pts.Add(S.StartPnt) : Next
            If Pcs.Count > 0 Then Pts.Add(Pcs(Pcs.Count - 1).EndPnt)
            Dim Part As New Polyline3d()
            Part.Init(Poly3dType.SimplePoly, Pts, False)
            Return Part
        End Function

        ''' <summary>Runs the polyline the other way (a closed one keeps its first vertex first).</summary>
        Public Overrides Sub ReverseCurve()
            Vts.Reverse(Me, IsClosed)
        End Sub

        ''' <summary>A new (simple) 3D polyline through the points of this one carried along a direction onto a plane.</summary>
        Public Overrides Function GetProjectedCurve(planeToProjectOn As Plane, projectionDirection As Vector3d) As Curve
            Dim Res As New Polyline3d()
            Res.Init(Poly3dType.SimplePoly, PathPoints().Select(Function(P) ProjPnt(P, planeToProjectOn, projectionDirection)), IsClosed)
            Res.SetPropertiesFrom(Me)
            Return Res
        End Function

        ''' <summary>A line for each segment (zero-length ones left out), with the polyline's properties.</summary>
        Friend Overrides Function ExplodeParts() As List(Of Entity)
            Return Pieces().Where(Function(S) S.Length > 1.0E-12).Select(Function(S) DirectCast(SegEntity(S, Vector3d.ZAxis, Me), Entity)).ToList()
        End Function

        Friend Overrides ReadOnly Property DxfName As String
            Get
                Return "POLYLINE"
            End Get
        End Property

        Public Overrides Function Describe() As String
            Dim Pts As List(Of Point3d) = PathPoints()
            Dim Sb As New Text.StringBuilder()
            Sb.Append(If(IsClosed, "closed", "open")).Append(" 3D vertices ").Append(Pts.Count.ToString())
            For Each P In Pts : Sb.Append(" ").Append(FmtPt(P)) : Next
            Sb.Append(" length ").Append(Fmt(Length))
            Return Sb.ToString()
        End Function

        Protected Friend Overrides Function CloneForUndo() As DBObject
            Dim Copy As Polyline3d = DirectCast(MyBase.CloneForUndo(), Polyline3d)
            Copy.Vts = Vts.Copy()
            Return Copy
        End Function
    End Class

End Namespace
