' Stand-in for the CAD host (not the real host API): the hatch (HATCH) and its loops.
Imports Teigha.Geometry

Namespace Teigha.DatabaseServices

    <Flags>
    Public Enum HatchLoopTypes
        [Default] = 0
        External = 1
        Polyline = 2
        Derived = 4
        Textbox = 8
        Outermost = 16
        NotClosed = 32
        SelfIntersecting = 64
        TextIsland = 128
        Duplicate = 256
        IsAnnotative = 512
        DoesNotSupportScale = 1024
        ForceAnnotAllVisible = 2048
        OrientToPaper = 4096
        IsAnnotativeBlock = 8192
    End Enum

    Public Enum HatchPatternType
        UserDefined = 0
        PreDefined = 1
        CustomDefined = 2
    End Enum

    ''' <summary>
    ''' One loop of a hatch as handed out by GetLoopAt: a copy, either bulge vertices (a polyline
    ''' loop) or lines and circular arcs, in the hatch's object coordinates.
    ''' </summary>
    Partial Public Class HatchLoop
        Implements IDisposable

        Public Property LoopType As HatchLoopTypes
        Public ReadOnly Property Polyline As New BulgeVertexCollection()
        Public ReadOnly Property Curves As New Curve2dCollection()

        Public Sub New()
        End Sub

        Public Sub New(loopType As HatchLoopTypes)
            Me.LoopType = loopType
        End Sub

        Public ReadOnly Property IsPolyline As Boolean
            Get
                Return (LoopType And HatchLoopTypes.Polyline) <> 0
            End Get
        End Property

        Public Sub Dispose() Implements IDisposable.Dispose
        End Sub
    End Class

    ''' <summary>
    ''' A hatch: closed loops in the plane of its normal at its elevation, filled by a pattern. The
    ''' area counts by the even-odd rule (islands in holes count again). There are no pattern files:
    ''' SOLID fills, LINE, ANSI31, ANSI37 and NET are drawn with their standard line families, any
    ''' other pattern name with the ANSI31 family (lines at 45 degrees, 0.125 apart), all times the
    ''' pattern scale and turned by the pattern angle. Associative hatches keep their boundary ids
    ''' but do not follow later changes of the boundaries.
    ''' </summary>
    Partial Public Class Hatch
        Inherits Entity

        Private Loops As New List(Of PLoop)
        Private LoopTypes As New List(Of HatchLoopTypes)
        Private LoopIds As New List(Of List(Of ObjectId))
        Private Nrm As New Vector3d(0, 0, 1)
        Private PatNam As String = "SOLID"

        Public Sub New()
        End Sub

        Public Property Elevation As Double

        Public Property Normal As Vector3d
            Get
                Return Nrm
            End Get
            Set(value As Vector3d)
                Nrm = Unit3(value)
            End Set
        End Property

        Public ReadOnly Property PatternName As String
            Get
                Return PatNam
            End Get
        End Property

        Public ReadOnly Property PatternType As HatchPatternType = HatchPatternType.PreDefined
        Public Property PatternScale As Double = 1.0
        ''' <summary>The pattern's turn, in radians.</summary>
        Public Property PatternAngle As Double
        Public Property PatternSpace As Double = 1.0
        Public Property PatternDouble As Boolean
        Public Property Associative As Boolean
        Public Property Origin As Point2d

        Public ReadOnly Property IsSolidFill As Boolean
            Get
                Return String.Equals(PatNam, "SOLID", StringComparison.OrdinalIgnoreCase)
            End Get
        End Property

        Public ReadOnly Property IsPlanar As Boolean
            Get
                Return True
            End Get
        End Property

        Public Sub SetHatchPattern(patType As HatchPatternType, name As String)
            _PatternType = patType
            PatNam = If(name, "")
        End Sub

        ''' <summary>The plane of the hatch: through the elevation point along the normal.</summary>
        Public Function GetPlane() As Plane
            Return New Plane(New Point3d(Nrm.X * Elevation, Nrm.Y * Elevation, Nrm.Z * Elevation), Nrm)
        End Function

        Public ReadOnly Property NumberOfLoops As Integer
            Get
                Return Loops.Count
            End Get
        End Property

        Public Function LoopTypeAt(loopIndex As Integer) As HatchLoopTypes
            CheckLoop(loopIndex)
            Return LoopTypes(loopIndex)
        End Function

        Private Sub CheckLoop(loopIndex As Integer)
            If loopIndex < 0 OrElse loopIndex >= Loops.Count Then Throw New Teigha.Runtime.Exception(Teigha.Runtime.ErrorStatus.InvalidIndex)
        End Sub

        ''' <summary>
        ''' Adds a loop made of the given curves: one closed lightweight polyline gives a polyline
        ''' loop, other curves give a loop of lines and arcs (curves meeting end to end are joined).
        ''' </summary>
        Public Sub AppendLoop(loopType As HatchLoopTypes, dbObjIds As ObjectIdCollection)
            Dim Crvs As New List(Of Curve)
            For Each Id As ObjectId In dbObjIds
                Dim Crv As Curve = TryCast(Id.Database.Lookup(Id.Handle.Value), Curve)
                If Crv Is Nothing Then Throw New Teigha.Runtime.Exception(Teigha.Runtime.ErrorStatus.InvalidInput, "eInvalidInput")
                Crvs.Add(Crv)
            Next
            Dim Lp As PLoop = LoopFromCurves(Crvs)
            If Crvs.Count = 1 AndAlso TypeOf Crvs(0) Is Polyline Then loopType = loopType Or HatchLoopTypes.Polyline
            Loops.Add(Lp)
            LoopTypes.Add(loopType)
            LoopIds.Add(dbObjIds.Cast(Of ObjectId)().ToList())
        End Sub

        ''' <summary>Adds a loop given as bulge vertices (a polyline loop) or as 2D lines and arcs.</summary>
        Public Sub AppendLoop(hatchLoop As HatchLoop)
            Dim Lp As New PLoop()
            If hatchLoop.IsPolyline Then
                For Each V In hatchLoop.Polyline : Lp.Add(New P2(V.Vertex.X, V.Vertex.Y), V.Bulge) : Next
            Else
                For Each C In hatchLoop.Curves
                    Dim Bg As Double = 0
                    Dim Arc As CircularArc2d = TryCast(C, CircularArc2d)
                    If Arc IsNot Nothing Then Bg = Math.Tan((Arc.EndAngle - Arc.StartAngle) / 4) * If(Arc.IsClockWise, -1, 1)
                    Lp.Add(New P2(C.StartPoint.X, C.StartPoint.Y), Bg)
                Next
            End If
            If Lp.Count = 0 Then Throw New Teigha.Runtime.Exception(Teigha.Runtime.ErrorStatus.InvalidInput, "eInvalidInput")
            Loops.Add(Lp)
            LoopTypes.Add(hatchLoop.LoopType)
            LoopIds.Add(New List(Of ObjectId))
        End Sub

        Public Sub RemoveLoopAt(loopIndex As Integer)
            CheckLoop(loopIndex)
            Loops.RemoveAt(loopIndex) : LoopTypes.RemoveAt(loopIndex) : LoopIds.RemoveAt(loopIndex)
        End Sub

        ''' <summary>One closed outline from curves in the hatch's plane (taking the hatch's elevation from them).</summary>
        Private Function LoopFromCurves(crvs As List(Of Curve)) As PLoop
            Dim Edges As New List(Of PEdge)
            Dim Elv As Double = Elevation
            For Each Crv In crvs
                Dim Cls As Boolean
                Dim Es As List(Of PEdge) = CurveEdges(Crv, Nrm, Cls, Elv)
                If crvs.Count = 1 Then
                    If Not Cls OrElse Es.Count = 0 Then Throw New Teigha.Runtime.Exception(Teigha.Runtime.ErrorStatus.InvalidInput, "eInvalidInput")
                    Elevation = Elv
                    Return LoopOf(Es)
                End If
                Edges.AddRange(Es)
            Next
            Dim Faces As List(Of PLoop) = NetworkFaces(Edges, PlnTol({LoopOf(Edges)}) * 1000)
            If Faces.Count = 0 Then Throw New Teigha.Runtime.Exception(Teigha.Runtime.ErrorStatus.InvalidInput, "eInvalidInput")
            Elevation = Elv
            Return Faces.OrderByDescending(Function(F) Math.Abs(F.Area())).First()
        End Function

        ''' <summary>A copy of a loop, as bulge vertices for a polyline loop, else as lines and arcs.</summary>
        Public Function GetLoopAt(loopIndex As Integer) As HatchLoop
            CheckLoop(loopIndex)
            Dim Res As New HatchLoop(LoopTypes(loopIndex))
            Dim Lp As PLoop = Loops(loopIndex)
            For I As Integer = 0 To Lp.Count - 1
                Dim P As P2 = Lp.Pts(I), Q As P2 = Lp.Pts((I + 1) Mod Lp.Count), B As Double = Lp.Bulges(I)
                If Res.IsPolyline Then
                    Res.Polyline.Add(New BulgeVertex(New Point2d(P.X, P.Y), B))
                ElseIf Math.Abs(B) < 1.0E-12 Then
                    Res.Curves.Add(New LineSegment2d(New Point2d(P.X, P.Y), New Point2d(Q.X, Q.Y)))
                Else
                    Dim Cx, Cy, R, A0, Theta As Double
                    ArcOf(P, Q, B, Cx, Cy, R, A0, Theta)
                    If Theta > 0 Then
                        Res.Curves.Add(New CircularArc2d(New Point2d(Cx, Cy), R, A0, A0 + Theta, New Vector2d(1, 0), False))
                    Else
                        Res.Curves.Add(New CircularArc2d(New Point2d(Cx, Cy), R, -A0, -A0 - Theta, New Vector2d(1, 0), True))
                    End If
                End If
            Next
            Return Res
        End Function

        ''' <summary>Marks the loops that no other loop holds as external, those inside another as not.</summary>
        Public Sub EvaluateHatch(underEstimateNumLines As Boolean)
            Dim Polys As List(Of List(Of P2)) = Loops.Select(Function(L) L.Flattened()).ToList()
            For I As Integer = 0 To Loops.Count - 1
                Dim Pt As P2 = Loops(I).EdgePoint()
                Dim Inner As Boolean = False
                For J As Integer = 0 To Loops.Count - 1
                    If J <> I AndAlso InsideAll(Pt, New List(Of List(Of P2)) From {Polys(J)}) Then Inner = True
                Next
                LoopTypes(I) = If(Inner, LoopTypes(I) And Not HatchLoopTypes.External, LoopTypes(I) Or HatchLoopTypes.External)
            Next
        End Sub

        ''' <summary>The hatched area (even-odd over the loops).</summary>
        Public ReadOnly Property Area As Double
            Get
                Return Math.Abs(EvenOddArea(Loops))
            End Get
        End Property

        ''' <summary>The ids of the boundary objects of the loops.</summary>
        Public Function GetAssociatedObjectIds() As ObjectIdCollection
            Return New ObjectIdCollection(LoopIds.SelectMany(Function(L) L).ToArray())
        End Function

        ''' <summary>The line families (angle in degrees, spacing) of the known patterns.</summary>
        Private Function Families() As List(Of Tuple(Of Double, Double))
            Select Case PatNam.ToUpperInvariant()
                Case "SOLID" : Return New List(Of Tuple(Of Double, Double))
                Case "LINE" : Return New List(Of Tuple(Of Double, Double)) From {Tuple.Create(0.0, 0.125)}
                Case "NET" : Return New List(Of Tuple(Of Double, Double)) From {Tuple.Create(0.0, 0.125), Tuple.Create(90.0, 0.125)}
                Case "ANSI37" : Return New List(Of Tuple(Of Double, Double)) From {Tuple.Create(45.0, 0.125), Tuple.Create(135.0, 0.125)}
                Case Else
                    If _PatternType = HatchPatternType.UserDefined Then
                        Dim Lst As New List(Of Tuple(Of Double, Double)) From {Tuple.Create(0.0, PatternSpace)}
                        If PatternDouble Then Lst.Add(Tuple.Create(90.0, PatternSpace))
                        Return Lst
                    End If
                    Return New List(Of Tuple(Of Double, Double)) From {Tuple.Create(45.0, 0.125)}
            End Select
        End Function

        ''' <summary>The pattern's lines clipped to the loops (none for a solid fill).</summary>
        Friend Overrides Function ExplodeParts() As List(Of Entity)
            Dim Res As New List(Of Entity)
            If Loops.Count = 0 Then Return Res
            Dim Polys As List(Of List(Of P2)) = Loops.Select(Function(L) L.Flattened()).ToList()
            Dim Ax As Vector3d, Ay As Vector3d
            OcsAxes(Nrm, Ax, Ay)
            Dim Lo As New P2(Polys.SelectMany(Function(P) P).Min(Function(P) P.X), Polys.SelectMany(Function(P) P).Min(Function(P) P.Y))
            Dim Hi As New P2(Polys.SelectMany(Function(P) P).Max(Function(P) P.X), Polys.SelectMany(Function(P) P).Max(Function(P) P.Y))
            For Each Fam In Families()
                Dim Ang As Double = Fam.Item1 * Math.PI / 180 + PatternAngle
                Dim Gap As Double = Fam.Item2 * If(_PatternType = HatchPatternType.UserDefined, 1.0, PatternScale)
                If Gap <= 0 Then Continue For
                Dim Dx As Double = Math.Cos(Ang), Dy As Double = Math.Sin(Ang)
                ' Lines run along (Dx, Dy); they sit at offsets k·Gap across it, counted from the origin.
                Dim Offs As IEnumerable(Of Double) = {Lo, Hi, New P2(Lo.X, Hi.Y), New P2(Hi.X, Lo.Y)}.Select(Function(C) -(C.X - Origin.X) * Dy + (C.Y - Origin.Y) * Dx)
                Dim K0 As Long = CLng(Math.Ceiling(Offs.Min() / Gap)), K1 As Long = CLng(Math.Floor(Offs.Max() / Gap))
                If K1 - K0 > 100000 Then Continue For
                For K As Long = K0 To K1
                    Dim Off As Double = K * Gap
                    Dim Bx As Double = Origin.X - Dy * Off, By As Double = Origin.Y + Dx * Off
                    ' Where the line crosses the outline edges, as distances along it; inside runs are between pairs.
                    Dim Ts As New List(Of Double)
                    For Each Poly In Polys
                        For I As Integer = 0 To Poly.Count - 1
                            Dim A As P2 = Poly(I), B As P2 = Poly((I + 1) Mod Poly.Count)
                            Dim Sa As Double = -(A.X - Bx) * Dy + (A.Y - By) * Dx, Sb As Double = -(B.X - Bx) * Dy + (B.Y - By) * Dx
                            If (Sa > 0) = (Sb > 0) Then Continue For
                            Dim F As Double = Sa / (Sa - Sb)
                            Dim Xx As Double = A.X + (B.X - A.X) * F, Yy As Double = A.Y + (B.Y - A.Y) * F
                            Ts.Add((Xx - Bx) * Dx + (Yy - By) * Dy)
                        Next
                    Next
                    Ts.Sort()
                    For I As Integer = 0 To Ts.Count - 2 Step 2
                        Dim Ln As New Line(ToWorld(New P2(Bx + Dx * Ts(I), By + Dy * Ts(I)), Ax, Ay, Nrm, Elevation),
                                           ToWorld(New P2(Bx + Dx * Ts(I + 1), By + Dy * Ts(I + 1)), Ax, Ay, Nrm, Elevation))
                        Ln.SetPropertiesFrom(Me)
                        Res.Add(Ln)
                    Next
                Next
            Next
            Return Res
        End Function

        ''' <summary>Moves, turns, scales or mirrors the loops; the pattern scale and angle follow.</summary>
        Public Overrides Sub TransformBy(transform As Matrix3d)
            Dim Ax As Vector3d, Ay As Vector3d
            OcsAxes(Nrm, Ax, Ay)
            Dim N2 As Vector3d = Unit3(XfVec(transform, Nrm))
            Dim Bx As Vector3d, By As Vector3d
            OcsAxes(N2, Bx, By)
            Dim Mirror As Boolean = Det3(transform) < 0
            Dim NewLoops As New List(Of PLoop)
            Dim Elv As Double = Elevation
            For Each Lp In Loops
                Dim R As New PLoop()
                For I As Integer = 0 To Lp.Count - 1
                    Dim W As Point3d = XfPnt(transform, ToWorld(Lp.Pts(I), Ax, Ay, Nrm, Elevation))
                    R.Add(ToPlane(W, Bx, By), If(Mirror, -Lp.Bulges(I), Lp.Bulges(I)))
                    Elv = Dot3(PntSub(W, Point3d.Origin), N2)
                Next
                NewLoops.Add(R)
            Next
            Dim X2 As Vector3d = XfVec(transform, Ax)
            PatternScale *= Len3(X2)
            PatternAngle += AngleInPlane(N2, X2) - AngleInPlane(N2, Bx)
            Dim O As Point3d = XfPnt(transform, ToWorld(New P2(Origin.X, Origin.Y), Ax, Ay, Nrm, Elevation))
            Dim O2 As P2 = ToPlane(O, Bx, By)
            Origin = New Point2d(O2.X, O2.Y)
            Loops = NewLoops
            Nrm = N2
            Elevation = Elv
        End Sub

        Public Overrides ReadOnly Property GeometricExtents As Extents3d
            Get
                Dim Ax As Vector3d, Ay As Vector3d
                OcsAxes(Nrm, Ax, Ay)
                Return ExtOf(Loops.SelectMany(Function(L) L.Flattened()).Select(Function(P) ToWorld(P, Ax, Ay, Nrm, Elevation)))
            End Get
        End Property

        Friend Overrides ReadOnly Property DxfName As String
            Get
                Return "HATCH"
            End Get
        End Property

        Friend Overrides Function DxfValues() As List(Of TypedValue)
            Dim Lst As List(Of TypedValue) = MyBase.DxfValues()
            Lst.Add(New TypedValue(2, PatNam))
            Return Lst
        End Function

        Public Overrides Function Describe() As String
            Return "pattern " & PatNam & " scale " & Num(PatternScale) & " angle " & Num(PatternAngle * 180 / Math.PI) &
                " loops " & Loops.Count & " area " & Num(Area) & " elevation " & Num(Elevation)
        End Function

        Protected Friend Overrides Function CloneForUndo() As DBObject
            Dim Copy As Hatch = DirectCast(MyBase.CloneForUndo(), Hatch)
            Copy.Loops = Loops.Select(Function(L) L.Copy()).ToList()
            Copy.LoopTypes = New List(Of HatchLoopTypes)(LoopTypes)
            Copy.LoopIds = LoopIds.Select(Function(L) New List(Of ObjectId)(L)).ToList()
            Return Copy
        End Function
    End Class

End Namespace
