' Stand-in for the CAD host (not the real host API): offsets and explode pieces of the curve entities.
Imports Teigha.Geometry

Namespace Teigha.DatabaseServices

    ''' <summary>Building curves from pieces: the line or arc of a piece, and the offset of a chain of pieces.</summary>
    Friend Module CrvOps

        ''' <summary>The Line or Arc entity of a piece lying in the plane of normal n, with the properties of a source entity.</summary>
        Friend Function SegEntity(s As CrvSeg, n As Vector3d, source As Entity) As Curve
            Dim Res As Curve
            If Not s.IsArc Then
                Res = New Line(s.StartPnt, s.EndPnt) With {.Normal = NormalOrZ(n)}
            Else
                Dim Arc As New Arc() With {.Center = s.C, .Radius = s.R, .Normal = NormalOrZ(n)}
                ' An arc runs counter-clockwise about its normal: a clockwise piece goes from its end to its start.
                If VDot(s.FrameNormal, Arc.Normal) >= 0 Then
                    Arc.StartAngle = Arc.AngleOf(s.StartPnt) : Arc.EndAngle = Arc.AngleOf(s.EndPnt)
                Else
                    Arc.StartAngle = Arc.AngleOf(s.EndPnt) : Arc.EndAngle = Arc.AngleOf(s.StartPnt)
                End If
                Res = Arc
            End If
            If source IsNot Nothing Then Res.SetPropertiesFrom(source)
            Return Res
        End Function

        ''' <summary>The angle of a point about the centre of an arc piece, in its own frame.</summary>
        Private Function FrameAngle(s As CrvSeg, p As Point3d) As Double
            Dim V As Vector3d = s.C.GetVectorTo(p)
            Return NormAng(Math.Atan2(VDot(V, s.Ay), VDot(V, s.Ax)))
        End Function

        ''' <summary>
        ''' The chain of pieces moved a distance to its right (seen from normal n): each piece offset on
        ''' its own (arcs that would shrink to nothing left out), and each pair of neighbours cut or run
        ''' on to the point where they meet nearest the old corner, or joined by a straight piece when
        ''' they do not meet.
        ''' </summary>
        Friend Function OffsetChain(pcs As List(Of CrvSeg), closed As Boolean, dist As Double, n As Vector3d) As List(Of CrvSeg)
            Dim Src As New List(Of CrvSeg), Offs As New List(Of CrvSeg)
            For Each S In pcs
                If S.Length < 1.0E-12 Then Continue For
                Dim O As CrvSeg = S.Offset(dist, n)
                If O Is Nothing Then Continue For
                Src.Add(S) : Offs.Add(O)
            Next
            Dim Res As New List(Of CrvSeg)
            Dim Cnt As Integer = Offs.Count
            If Cnt = 0 Then Return Res
            Dim Sp As Point3d() = Offs.Select(Function(O) O.StartPnt).ToArray()
            Dim Ep As Point3d() = Offs.Select(Function(O) O.EndPnt).ToArray()
            Dim Bridge(Cnt - 1) As Boolean
            Dim LastJoin As Integer = If(closed, Cnt - 1, Cnt - 2)
            For I As Integer = 0 To LastJoin
                Dim J As Integer = (I + 1) Mod Cnt
                If Cnt = 1 Then Exit For
                Dim Corner As Point3d = Src(I).EndPnt
                Dim Pts As List(Of Point3d) = CrvSeg.Meet(Offs(I), Offs(J), True, True, True, True)
                If Pts.Count > 0 Then
                    Dim Best As Point3d = Pts.OrderBy(Function(P) P.DistanceTo(Corner)).First()
                    Ep(I) = Best : Sp(J) = Best
                ElseIf Ep(I).DistanceTo(Sp(J)) > PntTol Then
                    Bridge(I) = True
                End If
            Next
            For I As Integer = 0 To Cnt - 1
                Dim O As CrvSeg = Offs(I)
                If O.IsArc Then
                    Dim A0 As Double = FrameAngle(O, Sp(I))
                    Res.Add(CrvSeg.Circ(O.C, O.R, O.Ax, O.Ay, A0, NormAng(FrameAngle(O, Ep(I)) - A0)))
                Else
                    Res.Add(CrvSeg.Lin(Sp(I), Ep(I)))
                End If
                If Bridge(I) Then Res.Add(CrvSeg.Lin(Ep(I), Sp((I + 1) Mod Cnt)))
            Next
            Return Res
        End Function
    End Module

End Namespace
