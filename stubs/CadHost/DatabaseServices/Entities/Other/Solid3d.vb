' Stand-in for the CAD host (not the real host API): the 3D solid (3DSOLID), held as a closed triangle mesh.
Imports System.IO
Imports Teigha.Geometry

Namespace Teigha.DatabaseServices

    ''' <summary>
    ''' A solid body, kept as the triangles of its closed surface (outward facing). Curved faces are
    ''' faceted: a frustum has 48 sides, and an extruded region's arcs become chords of at most 5
    ''' degrees; volumes and areas are those of the faceted body. A tapered extrusion shrinks the top
    ''' outline towards its centre (an approximation of a true offset).
    ''' </summary>
    Partial Public Class Solid3d
        Inherits Entity

        Friend Const FrustumSides As Integer = 48

        Private Tris As New List(Of Point3d())

        Public Sub New()
        End Sub

        Public Property RecordHistory As Boolean = True

        Friend Sub SetTriangles(triangles As List(Of Point3d()))
            Tris = triangles
        End Sub

        ''' <summary>
        ''' A frustum about the Z axis, centred on the origin: its base at -height/2 is an ellipse of
        ''' the X and Y radii, its top at +height/2 has topXRadius (Y scaled alike); 0 makes a cone.
        ''' </summary>
        Public Sub CreateFrustum(height As Double, xRadius As Double, yRadius As Double, topXRadius As Double)
            If height <= 0 OrElse xRadius <= 0 OrElse yRadius <= 0 OrElse topXRadius < 0 Then Throw New Teigha.Runtime.Exception(Teigha.Runtime.ErrorStatus.InvalidInput, "eInvalidInput")
            Dim TopY As Double = topXRadius * yRadius / xRadius
            Dim Bot As New List(Of Point3d), Top As New List(Of Point3d)
            For I As Integer = 0 To FrustumSides - 1
                Dim A As Double = 2 * Math.PI * I / FrustumSides
                Bot.Add(New Point3d(xRadius * Math.Cos(A), yRadius * Math.Sin(A), -height / 2))
                Top.Add(New Point3d(topXRadius * Math.Cos(A), TopY * Math.Sin(A), height / 2))
            Next
            Dim Res As New List(Of Point3d())
            Dim Bc As New Point3d(0, 0, -height / 2), Tc As New Point3d(0, 0, height / 2)
            For I As Integer = 0 To FrustumSides - 1
                Dim J As Integer = (I + 1) Mod FrustumSides
                Res.Add({Bc, Bot(J), Bot(I)})
                If topXRadius > 0 Then
                    Res.Add({Tc, Top(I), Top(J)})
                    Res.Add({Bot(I), Bot(J), Top(J)})
                    Res.Add({Bot(I), Top(J), Top(I)})
                Else
                    Res.Add({Bot(I), Bot(J), Tc})
                End If
            Next
            Tris = Res
        End Sub

        ''' <summary>The region swept along its normal by the height (negative: the other way); a taper angle narrows the top.</summary>
        Public Sub Extrude(region As Region, height As Double, taperAngle As Double)
            If region Is Nothing OrElse region.IsNull OrElse height = 0 Then Throw New Teigha.Runtime.Exception(Teigha.Runtime.ErrorStatus.InvalidInput, "eInvalidInput")
            Dim Outs As List(Of List(Of Point3d)) = region.WorldOutlines()
            Dim Shrink As Double = 1.0
            If taperAngle <> 0 Then
                ' The top is narrowed by height·tan(taper) on each side, as a share of the region's mean half width.
                Dim Ext As Extents3d = region.GeometricExtents
                Dim Half As Double = Math.Max(Ext.MinPoint.DistanceTo(Ext.MaxPoint) / 2, 1.0E-300)
                Shrink = Math.Max(0, 1 - Math.Abs(height) * Math.Tan(taperAngle) / Half)
            End If
            Tris = Prism(Outs, Scale3(region.Normal, height), Shrink)
        End Sub

        ''' <summary>
        ''' The triangles of a prism over outlines of a plane (outer ones counter-clockwise about the
        ''' sweep, holes clockwise), the top scaled about the outlines' centre.
        ''' </summary>
        Private Shared Function Prism(outlines As List(Of List(Of Point3d)), sweep As Vector3d, topScale As Double) As List(Of Point3d())
            Dim N As Vector3d = Unit3(sweep)
            Dim Ax As Vector3d, Ay As Vector3d
            OcsAxes(N, Ax, Ay)
            Dim Elv As Double = Dot3(PntSub(outlines(0)(0), Point3d.Origin), N)
            Dim Loops As List(Of PLoop) = outlines.Select(Function(O)
                                                               Dim L As New PLoop()
                                                               For Each P In O : L.Add(ToPlane(P, Ax, Ay), 0) : Next
                                                               Return L
                                                           End Function).ToList()
            Loops = Oriented(Loops)
            Dim All As List(Of P2) = Loops.SelectMany(Function(L) L.Pts).ToList()
            Dim Cen As New P2(All.Average(Function(P) P.X), All.Average(Function(P) P.Y))
            Dim Up As Double = Len3(sweep)
            Dim Bottom = Function(P As P2) ToWorld(P, Ax, Ay, N, Elv)
            Dim Top = Function(P As P2) ToWorld(New P2(Cen.X + (P.X - Cen.X) * topScale, Cen.Y + (P.Y - Cen.Y) * topScale), Ax, Ay, N, Elv + Up)
            Dim Res As New List(Of Point3d())
            For Each Tri In CapTriangles(Loops)
                Res.Add({Bottom(Tri(0)), Bottom(Tri(2)), Bottom(Tri(1))})
                Res.Add({Top(Tri(0)), Top(Tri(1)), Top(Tri(2))})
            Next
            For Each L In Loops
                For I As Integer = 0 To L.Count - 1
                    Dim P As P2 = L.Pts(I), Q As P2 = L.Pts((I + 1) Mod L.Count)
                    Res.Add({Bottom(P), Bottom(Q), Top(Q)})
                    Res.Add({Bottom(P), Top(Q), Top(P)})
                Next
            Next
            Return Res
        End Function

        ''' <summary>Triangles (counter-clockwise) covering outlines with holes: each hole bridged into its outline, then ears cut off.</summary>
        Private Shared Function CapTriangles(loops As List(Of PLoop)) As List(Of P2())
            Dim Res As New List(Of P2())
            Dim Outers As List(Of PLoop) = loops.Where(Function(L) L.Area() > 0).ToList()
            Dim Holes As List(Of PLoop) = loops.Where(Function(L) L.Area() < 0).ToList()
            For Each O In Outers
                Dim Poly As New List(Of P2)(O.Pts)
                Dim Mine As List(Of PLoop) = Holes.Where(Function(H) InsideAll(H.Pts(0), New List(Of List(Of P2)) From {O.Pts})).
                    OrderByDescending(Function(H) H.Pts.Max(Function(P) P.X)).ToList()
                For Each H In Mine
                    Poly = Bridge(Poly, H.Pts)
                Next
                Res.AddRange(EarClip(Poly))
            Next
            Return Res
        End Function

        ''' <summary>Joins a hole into an outline through the nearest outline vertex that the hole's rightmost vertex sees.</summary>
        Private Shared Function Bridge(outer As List(Of P2), hole As List(Of P2)) As List(Of P2)
            Dim Hi As Integer = 0
            For I As Integer = 1 To hole.Count - 1
                If hole(I).X > hole(Hi).X Then Hi = I
            Next
            Dim M As P2 = hole(Hi)
            Dim Best As Integer = -1, BestD As Double = Double.MaxValue
            For I As Integer = 0 To outer.Count - 1
                Dim D As Double = M.DistTo(outer(I))
                If D >= BestD Then Continue For
                If Blocked(M, outer(I), outer) OrElse Blocked(M, outer(I), hole) Then Continue For
                Best = I : BestD = D
            Next
            If Best < 0 Then Best = 0
            Dim Res As New List(Of P2)
            For I As Integer = 0 To Best : Res.Add(outer(I)) : Next
            For K As Integer = 0 To hole.Count : Res.Add(hole((Hi + K) Mod hole.Count)) : Next
            For I As Integer = Best To outer.Count - 1 : Res.Add(outer(I)) : Next
            Return Res
        End Function

        ''' <summary>True when the segment a-b crosses an edge of the polygon (edges touching a or b do not count).</summary>
        Private Shared Function Blocked(a As P2, b As P2, poly As List(Of P2)) As Boolean
            For I As Integer = 0 To poly.Count - 1
                Dim C As P2 = poly(I), D As P2 = poly((I + 1) Mod poly.Count)
                If C.Equals(a) OrElse C.Equals(b) OrElse D.Equals(a) OrElse D.Equals(b) Then Continue For
                Dim D1 As Double = Orient(C, D, a), D2 As Double = Orient(C, D, b), D3 As Double = Orient(a, b, C), D4 As Double = Orient(a, b, D)
                If ((D1 > 0) <> (D2 > 0)) AndAlso ((D3 > 0) <> (D4 > 0)) Then Return True
            Next
            Return False
        End Function

        Private Shared Function Orient(a As P2, b As P2, c As P2) As Double
            Return (b.X - a.X) * (c.Y - a.Y) - (b.Y - a.Y) * (c.X - a.X)
        End Function

        ''' <summary>Cuts ears off a counter-clockwise polygon until three corners are left.</summary>
        Private Shared Function EarClip(poly As List(Of P2)) As List(Of P2())
            Dim Res As New List(Of P2())
            Dim V As New List(Of P2)(poly)
            Dim Guard As Integer = V.Count * V.Count + 10
            While V.Count > 3 AndAlso Guard > 0
                Guard -= 1
                Dim Cut As Boolean = False
                For I As Integer = 0 To V.Count - 1
                    Dim A As P2 = V((I - 1 + V.Count) Mod V.Count), B As P2 = V(I), C As P2 = V((I + 1) Mod V.Count)
                    If Orient(A, B, C) <= 0 Then Continue For
                    Dim Inside As Boolean = False
                    For Each P In V
                        If P.Equals(A) OrElse P.Equals(B) OrElse P.Equals(C) Then Continue For
                        If Orient(A, B, P) >= 0 AndAlso Orient(B, C, P) >= 0 AndAlso Orient(C, A, P) >= 0 Then Inside = True : Exit For
                    Next
                    If Inside Then Continue For
                    Res.Add({A, B, C})
                    V.RemoveAt(I)
                    Cut = True
                    Exit For
                Next
                If Not Cut Then
                    ' No clean ear (a degenerate corner): drop the flattest corner.
                    Dim Flat As Integer = 0, FlatVal As Double = Double.MaxValue
                    For I As Integer = 0 To V.Count - 1
                        Dim O As Double = Math.Abs(Orient(V((I - 1 + V.Count) Mod V.Count), V(I), V((I + 1) Mod V.Count)))
                        If O < FlatVal Then FlatVal = O : Flat = I
                    Next
                    V.RemoveAt(Flat)
                End If
            End While
            If V.Count = 3 AndAlso Orient(V(0), V(1), V(2)) > 0 Then Res.Add({V(0), V(1), V(2)})
            Return Res
        End Function

        ''' <summary>The enclosed volume (sum of the signed tetrahedra from the origin).</summary>
        Friend Function Volume() As Double
            Dim V As Double = 0
            For Each T In Tris
                V += Dot3(PntSub(T(0), Point3d.Origin), Cross3(PntSub(T(1), Point3d.Origin), PntSub(T(2), Point3d.Origin))) / 6
            Next
            Return V
        End Function

        ''' <summary>The area of the surface.</summary>
        Public ReadOnly Property Area As Double
            Get
                Return Tris.Sum(Function(T) Len3(Cross3(PntSub(T(1), T(0)), PntSub(T(2), T(0)))) / 2)
            End Get
        End Property

        ''' <summary>Writes the surface as STL: binary (80-byte header, count, 50 bytes a triangle) or ASCII.</summary>
        Public Sub StlOut(fileName As String, asciiFormat As Boolean)
            If Tris.Count = 0 Then Throw New Teigha.Runtime.Exception(Teigha.Runtime.ErrorStatus.InvalidInput, "eInvalidInput")
            Dim Inv As Globalization.CultureInfo = Globalization.CultureInfo.InvariantCulture
            If asciiFormat Then
                Using Wr As New StreamWriter(fileName, False, Text.Encoding.ASCII)
                    Wr.WriteLine("solid 3DSOLID")
                    For Each T In Tris
                        Dim N As Vector3d = Unit3(Cross3(PntSub(T(1), T(0)), PntSub(T(2), T(0))))
                        Wr.WriteLine(String.Format(Inv, "  facet normal {0:E} {1:E} {2:E}", N.X, N.Y, N.Z))
                        Wr.WriteLine("    outer loop")
                        For Each P In T : Wr.WriteLine(String.Format(Inv, "      vertex {0:E} {1:E} {2:E}", P.X, P.Y, P.Z)) : Next
                        Wr.WriteLine("    endloop")
                        Wr.WriteLine("  endfacet")
                    Next
                    Wr.WriteLine("endsolid 3DSOLID")
                End Using
            Else
                Using Wr As New BinaryWriter(File.Create(fileName))
                    Dim Hdr(79) As Byte
                    Dim Txt As Byte() = Text.Encoding.ASCII.GetBytes("3DSOLID")
                    Array.Copy(Txt, Hdr, Txt.Length)
                    Wr.Write(Hdr)
                    Wr.Write(CUInt(Tris.Count))
                    For Each T In Tris
                        Dim N As Vector3d = Unit3(Cross3(PntSub(T(1), T(0)), PntSub(T(2), T(0))))
                        Wr.Write(CSng(N.X)) : Wr.Write(CSng(N.Y)) : Wr.Write(CSng(N.Z))
                        For Each P In T : Wr.Write(CSng(P.X)) : Wr.Write(CSng(P.Y)) : Wr.Write(CSng(P.Z)) : Next
                        Wr.Write(CUShort(0))
                    Next
                End Using
            End If
        End Sub

        Public Overrides Sub TransformBy(transform As Matrix3d)
            Dim Flip As Boolean = Det3(transform) < 0
            Tris = Tris.Select(Function(T)
                                   Dim A As Point3d = XfPnt(transform, T(0)), B As Point3d = XfPnt(transform, T(1)), C As Point3d = XfPnt(transform, T(2))
                                   ' A mirror would turn the faces inward; their order is turned back.
                                   Return If(Flip, New Point3d() {A, C, B}, New Point3d() {A, B, C})
                               End Function).ToList()
        End Sub

        Public Overrides ReadOnly Property GeometricExtents As Extents3d
            Get
                Return ExtOf(Tris.SelectMany(Function(T) T))
            End Get
        End Property

        Friend Overrides ReadOnly Property DxfName As String
            Get
                Return "3DSOLID"
            End Get
        End Property

        Public Overrides Function Describe() As String
            If Tris.Count = 0 Then Return "empty"
            Dim Ext As Extents3d = GeometricExtents
            Return "volume " & Num(Volume()) & " surface " & Num(Area) & " from " & Pnt(Ext.MinPoint) & " to " & Pnt(Ext.MaxPoint)
        End Function

        Protected Friend Overrides Function CloneForUndo() As DBObject
            Dim Copy As Solid3d = DirectCast(MyBase.CloneForUndo(), Solid3d)
            Copy.Tris = Tris.Select(Function(T) CType(T.Clone(), Point3d())).ToList()
            Return Copy
        End Function
    End Class

End Namespace
