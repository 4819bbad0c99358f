' Stand-in for the CAD host (not the real host API): the lightweight polyline entity.
Imports Teigha.Geometry

Namespace Teigha.DatabaseServices

    ''' <summary>The kind of a polyline segment.</summary>
    Public Enum SegmentType
        Line = 0
        Arc = 1
        Coincident = 2
        Point = 3
        Empty = 4
    End Enum

    ''' <summary>
    ''' A planar polyline: 2D vertices in the plane of its normal at its elevation, each with the bulge
    ''' and widths of the segment that starts there. Its parameter is the vertex index plus the
    ''' fraction along the segment (of the angle, on an arc segment).
    ''' </summary>
    Partial Public Class Polyline
        Inherits Curve

        ''' <summary>One vertex: position in the plane, bulge and widths of the segment starting at it.</summary>
        Private Structure PlVtx
            Friend X As Double
            Friend Y As Double
            Friend Bulge As Double
            Friend SWid As Double
            Friend EWid As Double
        End Structure

        Private Vtx As New List(Of PlVtx)
        Private IsClosed As Boolean
        Private Nrm As Vector3d = New Vector3d(0, 0, 1)

        Public Property Elevation As Double
        Public Property Thickness As Double
        Public Property Plinegen As Boolean

        Public Sub New()
        End Sub

        ''' <summary>A polyline with room for this many vertices (it starts empty).</summary>
        Public Sub New(vertices As Integer)
            Vtx = New List(Of PlVtx)(Math.Max(0, vertices))
        End Sub

        Public ReadOnly Property NumberOfVertices As Integer
            Get
                Return Vtx.Count
            End Get
        End Property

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

        Private Sub CheckIndex(index As Integer)
            If index < 0 OrElse index >= Vtx.Count Then Throw New Teigha.Runtime.Exception(Teigha.Runtime.ErrorStatus.InvalidIndex, "eInvalidIndex")
        End Sub

        ''' <summary>Puts a vertex in before the one at index (index = NumberOfVertices appends).</summary>
        Public Sub AddVertexAt(index As Integer, pt As Point2d, bulge As Double, startWidth As Double, endWidth As Double)
            If index < 0 OrElse index > Vtx.Count Then Throw New Teigha.Runtime.Exception(Teigha.Runtime.ErrorStatus.InvalidIndex, "eInvalidIndex")
            Vtx.Insert(index, New PlVtx() With {.X = pt.X, .Y = pt.Y, .Bulge = bulge, .SWid = startWidth, .EWid = endWidth})
        End Sub

        Public Sub RemoveVertexAt(index As Integer)
            CheckIndex(index)
            Vtx.RemoveAt(index)
        End Sub

        Public Sub SetPointAt(index As Integer, pt As Point2d)
            CheckIndex(index)
            Dim V As PlVtx = Vtx(index)
            V.X = pt.X : V.Y = pt.Y
            Vtx(index) = V
        End Sub

        ''' <summary>The vertex in the polyline's plane.</summary>
        Public Function GetPoint2dAt(index As Integer) As Point2d
            CheckIndex(index)
            Return New Point2d(Vtx(index).X, Vtx(index).Y)
        End Function

        ''' <summary>The vertex in world coordinates.</summary>
        Public Function GetPoint3dAt(index As Integer) As Point3d
            CheckIndex(index)
            Return OcsToWcs(Vtx(index).X, Vtx(index).Y, Elevation, Nrm)
        End Function

        Public Function GetBulgeAt(index As Integer) As Double
            CheckIndex(index)
            Return Vtx(index).Bulge
        End Function

        Public Sub SetBulgeAt(index As Integer, bulge As Double)
            CheckIndex(index)
            Dim V As PlVtx = Vtx(index)
            V.Bulge = bulge
            Vtx(index) = V
        End Sub

        Public Function GetStartWidthAt(index As Integer) As Double
            CheckIndex(index)
            Return Vtx(index).SWid
        End Function

        Public Function GetEndWidthAt(index As Integer) As Double
            CheckIndex(index)
            Return Vtx(index).EWid
        End Function

        Public Sub SetStartWidthAt(index As Integer, startWidth As Double)
            CheckIndex(index)
            Dim V As PlVtx = Vtx(index)
            V.SWid = startWidth
            Vtx(index) = V
        End Sub

        Public Sub SetEndWidthAt(index As Integer, endWidth As Double)
            CheckIndex(index)
            Dim V As PlVtx = Vtx(index)
            V.EWid = endWidth
            Vtx(index) = V
        End Sub

        ''' <summary>The width every segment shares (0 when they differ); setting it gives every segment that width.</summary>
        Public Property ConstantWidth As Double
            Get
                If Vtx.Count = 0 Then Return 0
                Dim W As Double = Vtx(0).SWid
                Return If(Vtx.All(Function(V) V.SWid = W AndAlso V.EWid = W), W, 0.0)
            End Get
            Set(value As Double)
                For I As Integer = 0 To Vtx.Count - 1
                    Dim V As PlVtx = Vtx(I)
                    V.SWid = value : V.EWid = value
                    Vtx(I) = V
                Next
            End Set
        End Property

        Public ReadOnly Property HasBulges As Boolean
            Get
                Return Vtx.Any(Function(V) V.Bulge <> 0)
            End Get
        End Property

        Public ReadOnly Property Length As Double
            Get
                Return CurveLength
            End Get
        End Property

        ''' <summary>One piece per segment, the closing one included, zero-length ones kept so piece i is segment i.</summary>
        Friend Overrides Function Pieces() As List(Of CrvSeg)
            Dim Res As New List(Of CrvSeg)
            Dim Cnt As Integer = Vtx.Count
            If Cnt < 2 Then Return Res
            Dim Last As Integer = If(IsClosed, Cnt - 1, Cnt - 2)
            For I As Integer = 0 To Last
                Res.Add(CrvSeg.Bulged(GetPoint3dAt(I), GetPoint3dAt((I + 1) Mod Cnt), Vtx(I).Bulge, Nrm))
            Next
            Return Res
        End Function

        Friend Overrides Function OnlyPoint() As Point3d
            If Vtx.Count = 0 Then Throw New Teigha.Runtime.Exception(Teigha.Runtime.ErrorStatus.InvalidInput, "eInvalidInput")
            Return GetPoint3dAt(0)
        End Function

        Public Overrides ReadOnly Property EndParam As Double
            Get
                If Vtx.Count < 2 Then Return 0
                Return If(IsClosed, Vtx.Count, Vtx.Count - 1)
            End Get
        End Property

        Public Overrides Property StartPoint As Point3d
            Get
                Return OnlyPoint()
            End Get
            Set(value As Point3d)
                Throw New Teigha.Runtime.Exception(Teigha.Runtime.ErrorStatus.NotApplicable, "eNotApplicable")
            End Set
        End Property

        Public Overrides Property EndPoint As Point3d
            Get
                If Vtx.Count = 0 Then Return OnlyPoint()
                Return If(IsClosed, GetPoint3dAt(0), GetPoint3dAt(Vtx.Count - 1))
            End Get
            Set(value As Point3d)
                Throw New Teigha.Runtime.Exception(Teigha.Runtime.ErrorStatus.NotApplicable, "eNotApplicable")
            End Set
        End Property

        Public Overrides ReadOnly Property IsPlanar As Boolean
            Get
                Return True
            End Get
        End Property

        Public Overrides Sub TransformBy(transform As Matrix3d)
            Dim Pts As New List(Of Point3d)
            For I As Integer = 0 To Vtx.Count - 1 : Pts.Add(XPnt(transform, GetPoint3dAt(I))) : Next
            Dim Org As Point3d = XPnt(transform, OcsToWcs(0, 0, Elevation, Nrm))
            Dim Scl As Double = XScale(transform)
            Dim Mir As Boolean = XDet(transform) < 0
            Nrm = XNormal(transform, Nrm)
            Elevation = WcsToOcs(Org, Nrm).Z
            Thickness *= Scl
            For I As Integer = 0 To Vtx.Count - 1
                Dim P As Point3d = WcsToOcs(Pts(I), Nrm)
                Dim V As PlVtx = Vtx(I)
                V.X = P.X : V.Y = P.Y
                If Mir Then V.Bulge = -V.Bulge
                V.SWid *= Scl : V.EWid *= Scl
                Vtx(I) = V
            Next
        End Sub

        ''' <summary>Builds the vertices from pieces running one after another in this polyline's plane.</summary>
        Friend Sub SetFromPieces(pcs As List(Of CrvSeg), closeIt As Boolean)
            Vtx.Clear()
            For Each S In pcs
                Dim P As Point3d = WcsToOcs(S.StartPnt, Nrm)
                Vtx.Add(New PlVtx() With {.X = P.X, .Y = P.Y, .Bulge = S.BulgeAbout(Nrm)})
            Next
            If pcs.Count > 0 AndAlso Not closeIt Then
                Dim P As Point3d = WcsToOcs(pcs(pcs.Count - 1).EndPnt, Nrm)
                Vtx.Add(New PlVtx() With {.X = P.X, .Y = P.Y})
            End If
            IsClosed = closeIt
        End Sub

        Friend Overrides Function MakePart(pa As Double, pb As Double) As Curve
            Dim Part As New Polyline() With {.Nrm = Nrm, .Elevation = Elevation, .Thickness = Thickness, .Plinegen = Plinegen}
            Part.SetFromPieces(PiecesBetween(pa, pb), False)
            Dim W As Double = ConstantWidth
            If W <> 0 Then Part.ConstantWidth = W
            Return Part
        End Function

        ''' <summary>Runs the polyline the other way: vertices in reverse order, bulges turned over, widths swapped.</summary>
        Public Overrides Sub ReverseCurve()
            Dim Cnt As Integer = Vtx.Count
            If Cnt < 2 Then Return
            Dim Old As List(Of PlVtx) = Vtx
            Dim NewLst As New List(Of PlVtx)
            If IsClosed Then
                ' Vertex 0 stays first; segment i of the new run is segment (Cnt - 1 - i) of the old, backwards.
                For I As Integer = 0 To Cnt - 1
                    Dim Src As PlVtx = Old((Cnt - I) Mod Cnt)
                    Dim Seg As PlVtx = Old((2 * Cnt - I - 1) Mod Cnt)
                    NewLst.Add(New PlVtx() With {.X = Src.X, .Y = Src.Y, .Bulge = -Seg.Bulge, .SWid = Seg.EWid, .EWid = Seg.SWid})
                Next
            Else
                For I As Integer = Cnt - 1 To 0 Step -1
                    Dim Src As PlVtx = Old(I)
                    Dim Seg As PlVtx = If(I > 0, Old(I - 1), New PlVtx())
                    NewLst.Add(New PlVtx() With {.X = Src.X, .Y = Src.Y, .Bulge = -Seg.Bulge, .SWid = Seg.EWid, .EWid = Seg.SWid})
                Next
            End If
            Vtx = NewLst
        End Sub

        ''' <summary>
        ''' A new polyline carried along a direction onto a plane: moved when the plane is parallel to
        ''' its own, else its vertices carried over into the new plane with their bulges.
        ''' </summary>
        Public Overrides Function GetProjectedCurve(planeToProjectOn As Plane, projectionDirection As Vector3d) As Curve
            If SamePlaneDir(planeToProjectOn, Nrm) Then Return MovedOnto(planeToProjectOn, projectionDirection)
            Dim Res As New Polyline() With {.Nrm = planeToProjectOn.Normal, .Thickness = Thickness, .Plinegen = Plinegen}
            Res.SetPropertiesFrom(Me)
            Res.IsClosed = IsClosed
            For I As Integer = 0 To Vtx.Count - 1
                Dim P As Point3d = WcsToOcs(ProjPnt(GetPoint3dAt(I), planeToProjectOn, projectionDirection), Res.Nrm)
                Res.Elevation = P.Z
                Res.Vtx.Add(New PlVtx() With {.X = P.X, .Y = P.Y, .Bulge = Vtx(I).Bulge, .SWid = Vtx(I).SWid, .EWid = Vtx(I).EWid})
            Next
            Return Res
        End Function

        ''' <summary>One polyline: each segment offset to its right (left for a negative distance) and the neighbours joined.</summary>
        Friend Overrides Function OffsetParts(offsetDist As Double) As List(Of Entity)
            Dim Res As New List(Of Entity)
            Dim Pcs As List(Of CrvSeg) = OffsetChain(Pieces(), IsClosed, offsetDist, Nrm)
            If Pcs.Count = 0 Then Return Res
            Dim Part As New Polyline() With {.Nrm = Nrm, .Elevation = Elevation, .Thickness = Thickness, .Plinegen = Plinegen}
            Part.SetPropertiesFrom(Me)
            Part.SetFromPieces(Pcs, IsClosed)
            Dim W As Double = ConstantWidth
            If W <> 0 Then Part.ConstantWidth = W
            Res.Add(Part)
            Return Res
        End Function

        ''' <summary>A line or an arc for each segment (zero-length ones left out), with the polyline's properties.</summary>
        Friend Overrides Function ExplodeParts() As List(Of Entity)
            Return Pieces().Where(Function(S) S.Length > 1.0E-12).Select(Function(S) DirectCast(SegEntity(S, Nrm, Me), Entity)).ToList()
        End Function

        ''' <summary>
        ''' A 2D polyline of the same vertices, bulges, widths, plane and properties. With transferId the
        ''' new polyline takes this one's place (id, handle, owner) in the database and this one leaves it.
        ''' </summary>
        Public Function ConvertTo(transferId As Boolean) As Polyline2d
            Dim Res As New Polyline2d() With {.Normal = Nrm, .Elevation = Elevation, .Thickness = Thickness, .Closed = IsClosed}
            Res.SetPropertiesFrom(Me)
            For Each V In Vtx
                Res.AppendVertex(New Vertex2d() With {.Position = New Point3d(V.X, V.Y, Elevation), .Bulge = V.Bulge, .StartWidth = V.SWid, .EndWidth = V.EWid})
            Next
            If transferId AndAlso Not ObjectId.IsNull Then
                Dim Db As Database = Database, MyId As ObjectId = ObjectId
                Db.TransactionManager.TopTransaction?.RecordModified(Me)
                Res.SetIdentity(MyId, OwnerId)
                Db.Restore(MyId.Handle.Value, Res)
                SetIdentity(ObjectId.Null, ObjectId.Null)
            End If
            Return Res
        End Function

        Friend Overrides ReadOnly Property DxfName As String
            Get
                Return "LWPOLYLINE"
            End Get
        End Property

        Public Overrides Function Describe() As String
            Dim Sb As New Text.StringBuilder()
            Sb.Append(If(IsClosed, "closed", "open")).Append(" vertices ").Append(Vtx.Count.ToString())
            For I As Integer = 0 To Vtx.Count - 1
                Sb.Append(" ").Append(FmtPt(GetPoint3dAt(I)))
                If Vtx(I).Bulge <> 0 Then Sb.Append(" bulge ").Append(Fmt(Vtx(I).Bulge))
            Next
            Sb.Append(" length ").Append(Fmt(Length))
            If IsClosed Then Sb.Append(" area ").Append(Fmt(Area))
            Return Sb.ToString()
        End Function

        Protected Friend Overrides Function CloneForUndo() As DBObject
            Dim Copy As Polyline = DirectCast(MyBase.CloneForUndo(), Polyline)
            Copy.Vtx = New List(Of PlVtx)(Vtx)
            Return Copy
        End Function
    End Class

End Namespace
