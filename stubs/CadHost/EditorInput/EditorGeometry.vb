' Stand-in for the CAD host (not the real host API): the editor's geometric picks, selections and snaps.
Imports Teigha.DatabaseServices
Imports Teigha.Geometry

Namespace IntelliCAD.EditorInput

    Partial Public Class Editor

#Region "Entity outlines (plan view)"

        ''' <summary>
        ''' The entity as chains of plan points: its straight and circular pieces (arcs in short
        ''' chords), or else the outline of its extents; Nothing when it has neither.
        ''' </summary>
        Private Shared Function Outline(ent As Entity) As List(Of List(Of Point2d))
            Dim Res As New List(Of List(Of Point2d))
            Dim Segs As List(Of CrvSeg) = Nothing
            Try
                Segs = ent.CrvSegs()
            Catch Ex As System.Exception
                Segs = Nothing
            End Try
            If Segs IsNot Nothing AndAlso Segs.Count > 0 Then
                For Each Sg As CrvSeg In Segs
                    If Not Sg.IsFinite Then Continue For
                    Dim Chn As New List(Of Point2d)
                    Dim T0 As Double = If(Sg.IsArc, 0.0, Sg.T0), T1 As Double = If(Sg.IsArc, Sg.Sw, Sg.T1)
                    Dim Stp As Integer = If(Sg.IsArc, Math.Max(4, CInt(Math.Ceiling(Math.Abs(Sg.Sw) / (Math.PI / 32)))), 1)
                    For I As Integer = 0 To Stp
                        Dim P As Point3d = Sg.PointAt(T0 + (T1 - T0) * I / Stp)
                        Chn.Add(New Point2d(P.X, P.Y))
                    Next
                    Res.Add(Chn)
                Next
                If Res.Count > 0 Then Return Res
            End If
            Dim Ext As Extents3d
            If Not TryExtents(ent, Ext) Then Return Nothing
            Dim Mn As Point3d = Ext.MinPoint, Mx As Point3d = Ext.MaxPoint
            Res.Add(New List(Of Point2d) From {New Point2d(Mn.X, Mn.Y), New Point2d(Mx.X, Mn.Y), New Point2d(Mx.X, Mx.Y), New Point2d(Mn.X, Mx.Y), New Point2d(Mn.X, Mn.Y)})
            Return Res
        End Function

        Private Shared Function TryExtents(ent As Entity, ByRef ext As Extents3d) As Boolean
            Try
                ext = ent.GeometricExtents
                Return True
            Catch Ex As System.Exception
                Return False
            End Try
        End Function

        ''' <summary>True when the plan segments a1-a2 and b1-b2 meet (touching counts).</summary>
        Private Shared Function SegsMeet(a1 As Point2d, a2 As Point2d, b1 As Point2d, b2 As Point2d) As Boolean
            Dim D1 As Double = Cross(b1, b2, a1), D2 As Double = Cross(b1, b2, a2)
            Dim D3 As Double = Cross(a1, a2, b1), D4 As Double = Cross(a1, a2, b2)
            If ((D1 > 0 AndAlso D2 < 0) OrElse (D1 < 0 AndAlso D2 > 0)) AndAlso ((D3 > 0 AndAlso D4 < 0) OrElse (D3 < 0 AndAlso D4 > 0)) Then Return True
            Return (D1 = 0 AndAlso OnSeg(b1, b2, a1)) OrElse (D2 = 0 AndAlso OnSeg(b1, b2, a2)) OrElse (D3 = 0 AndAlso OnSeg(a1, a2, b1)) OrElse (D4 = 0 AndAlso OnSeg(a1, a2, b2))
        End Function

        Private Shared Function Cross(o As Point2d, a As Point2d, b As Point2d) As Double
            Return (a.X - o.X) * (b.Y - o.Y) - (a.Y - o.Y) * (b.X - o.X)
        End Function

        Private Shared Function OnSeg(a As Point2d, b As Point2d, p As Point2d) As Boolean
            Return p.X >= Math.Min(a.X, b.X) AndAlso p.X <= Math.Max(a.X, b.X) AndAlso p.Y >= Math.Min(a.Y, b.Y) AndAlso p.Y <= Math.Max(a.Y, b.Y)
        End Function

        ''' <summary>True when the plan point lies inside the polygon (or on its edge).</summary>
        Private Shared Function InPolygon(poly As List(Of Point2d), p As Point2d) As Boolean
            Dim Ins As Boolean = False
            Dim J As Integer = poly.Count - 1
            For I As Integer = 0 To poly.Count - 1
                If Cross(poly(J), poly(I), p) = 0 AndAlso OnSeg(poly(J), poly(I), p) Then Return True
                If (poly(I).Y > p.Y) <> (poly(J).Y > p.Y) AndAlso p.X < (poly(J).X - poly(I).X) * (p.Y - poly(I).Y) / (poly(J).Y - poly(I).Y) + poly(I).X Then Ins = Not Ins
                J = I
            Next
            Return Ins
        End Function

        ''' <summary>True when some piece of the outline meets an edge of the chain (closed: back to its start).</summary>
        Private Shared Function Crosses(outl As List(Of List(Of Point2d)), chain As List(Of Point2d), closed As Boolean) As Boolean
            Dim Edg As Integer = If(closed, chain.Count, chain.Count - 1)
            For Each Chn In outl
                For I As Integer = 0 To Chn.Count - 2
                    For K As Integer = 0 To Edg - 1
                        If SegsMeet(Chn(I), Chn(I + 1), chain(K), chain((K + 1) Mod chain.Count)) Then Return True
                    Next
                Next
            Next
            Return False
        End Function

        Private Shared Function Plan(pts As Point3dCollection) As List(Of Point2d)
            Dim Res As New List(Of Point2d)
            For Each P As Point3d In pts : Res.Add(New Point2d(P.X, P.Y)) : Next
            Return Res
        End Function

        Private Shared Function Rect(p1 As Point3d, p2 As Point3d) As List(Of Point2d)
            Dim X0 As Double = Math.Min(p1.X, p2.X), X1 As Double = Math.Max(p1.X, p2.X)
            Dim Y0 As Double = Math.Min(p1.Y, p2.Y), Y1 As Double = Math.Max(p1.Y, p2.Y)
            Return New List(Of Point2d) From {New Point2d(X0, Y0), New Point2d(X1, Y0), New Point2d(X1, Y1), New Point2d(X0, Y1)}
        End Function

        ''' <summary>The layout entities whose outline lies inside the polygon (window) or touches it (crossing).</summary>
        Private Function InArea(poly As List(Of Point2d), crossing As Boolean, filter As SelectionFilter) As PromptSelectionResult
            Dim Hits As New List(Of Entity)
            For Each Ent As Entity In LayoutEntities()
                Dim Outl = Outline(Ent)
                If Outl Is Nothing Then Continue For
                Dim AllIn As Boolean = Outl.All(Function(C) C.All(Function(P) InPolygon(poly, P)))
                If AllIn Then

                    Hits.Add(Ent)
                ElseIf crossing AndAlso (Outl.Any(Function(C) C.Any(Function(P) InPolygon(poly, P))) OrElse Crosses(Outl, poly, True)) Then
                    Hits.Add(Ent)
                End If
            Next
            Return SelectionOf(Hits, filter)
        End Function

#End Region

#Region "Geometric selections"

        ''' <summary>The entities lying wholly inside the window (plan view).</summary>
        Public Function SelectWindow(pt1 As Point3d, pt2 As Point3d, filter As SelectionFilter) As PromptSelectionResult
            Return InArea(Rect(pt1, pt2), False, filter)
        End Function

        ''' <summary>The entities inside the window or crossing its edges (plan view).</summary>
        Public Function SelectCrossingWindow(pt1 As Point3d, pt2 As Point3d, filter As SelectionFilter) As PromptSelectionResult
            Return InArea(Rect(pt1, pt2), True, filter)
        End Function

        ''' <summary>The entities lying wholly inside the polygon (plan view).</summary>
        Public Function SelectWindowPolygon(polygon As Point3dCollection, filter As SelectionFilter) As PromptSelectionResult
            Return InArea(Plan(polygon), False, filter)
        End Function

        ''' <summary>The entities inside the polygon or crossing its edges (plan view).</summary>
        Public Function SelectCrossingPolygon(polygon As Point3dCollection, filter As SelectionFilter) As PromptSelectionResult
            Return InArea(Plan(polygon), True, filter)
        End Function

        ''' <summary>The entities the fence line crosses or touches (plan view).</summary>
        Public Function SelectFence(fence As Point3dCollection, filter As SelectionFilter) As PromptSelectionResult
            Dim Chn As List(Of Point2d) = Plan(fence)
            Dim Hits As New List(Of Entity)
            If Chn.Count >= 2 Then
                For Each Ent As Entity In LayoutEntities()
                    Dim Outl = Outline(Ent)
                    If Outl IsNot Nothing AndAlso Crosses(Outl, Chn, False) Then Hits.Add(Ent)
                Next
            End If
            Return SelectionOf(Hits, filter)
        End Function

#End Region

#Region "Picks and snaps"

        ''' <summary>
        ''' The point an entity is taken to be picked at when no point is typed: a curve's start, else
        ''' the middle of its extents.
        ''' </summary>
        Friend Function PointOn(ent As Entity) As Point3d
            Dim Crv As Curve = TryCast(ent, Curve)
            If Crv IsNot Nothing Then
                Try
                    Return Crv.StartPoint
                Catch Ex As System.Exception
                End Try
            End If
            Dim Ext As Extents3d
            If TryExtents(ent, Ext) Then Return New Point3d((Ext.MinPoint.X + Ext.MaxPoint.X) / 2, (Ext.MinPoint.Y + Ext.MaxPoint.Y) / 2, (Ext.MinPoint.Z + Ext.MaxPoint.Z) / 2)
            Return Point3d.Origin
        End Function

        ''' <summary>The pick box in drawing units: APERTURE pixels of the view's height (VIEWSIZE over SCREENSIZE).</summary>
        Friend Function Aperture() As Double
            Dim Scr As Point2d = CType(ApplicationServices.Core.Application.GetSystemVariable("SCREENSIZE"), Point2d)
            Dim Px As Double = CDbl(ApplicationServices.Core.Application.GetSystemVariable("APERTURE"))
            Return Px * ViewHeight / Math.Max(1, Scr.Y)
        End Function

        ''' <summary>The layout entities passing within the pick box of the point (plan view), nearest first.</summary>
        Friend Function EntitiesAt(pnt As Point3d) As List(Of Entity)
            Dim Tol As Double = Aperture()
            Dim P As New Point2d(pnt.X, pnt.Y)
            Dim Box As List(Of Point2d) = Rect(New Point3d(pnt.X - Tol, pnt.Y - Tol, 0), New Point3d(pnt.X + Tol, pnt.Y + Tol, 0))
            Dim Hits As New List(Of KeyValuePair(Of Double, Entity))
            For Each Ent As Entity In LayoutEntities()
                Dim Outl = Outline(Ent)
                If Outl Is Nothing Then Continue For
                If Outl.Any(Function(C) C.Any(Function(Q) InPolygon(Box, Q))) OrElse Crosses(Outl, Box, True) Then
                    Hits.Add(New KeyValuePair(Of Double, Entity)(Outl.Min(Function(C) C.Min(Function(Q) Q.GetDistanceTo(P))), Ent))
                End If
            Next
            Return Hits.OrderBy(Function(Kv) Kv.Key).Select(Function(Kv) Kv.Value).ToList()
        End Function

        ''' <summary>
        ''' The object snap of the modes (comma list of _END, _MID, _CEN, _NOD, _QUA, _INS, _INT, _NEA)
        ''' nearest the point among the entities in the pick box; the origin when none applies (the
        ''' add-in's callers take a zero point for no snap). As in the host, the entity (for a
        ''' polyline, the piece) under the pick box gives the snap wherever its end, middle or centre
        ''' lies; only an intersection must lie inside the box.
        ''' </summary>
        Public Function Snap(snapMode As String, input As Point3d) As Point3d
            Dim Modes As List(Of String) = snapMode.Split(","c).Select(Function(M) M.Trim().TrimStart("_"c).ToUpperInvariant()).Where(Function(M) M.Length >= 3).Select(Function(M) M.Substring(0, 3)).ToList()
            Dim Ents As List(Of Entity) = EntitiesAt(input)
            Dim Tol As Double = Aperture() * Math.Sqrt(2)
            Dim Cands As New List(Of Point3d)
            For Each Ent As Entity In Ents
                Dim Crv As Curve = TryCast(Ent, Curve)
                Dim Pce As CrvSeg = NearPiece(Crv, input)
                For Each M As String In Modes
                    Try
                        Select Case M
                            Case "END"
                                If Pce IsNot Nothing Then Cands.Add(Pce.PointAt(If(Pce.IsArc, 0.0, Pce.T0))) : Cands.Add(Pce.PointAt(If(Pce.IsArc, Pce.Sw, Pce.T1)))
                            Case "MID"
                                If Pce IsNot Nothing Then Cands.Add(Pce.PointAt(If(Pce.IsArc, Pce.Sw / 2, (Pce.T0 + Pce.T1) / 2)))
                            Case "CEN"
                                If TypeOf Ent Is Arc Then
                                    Cands.Add(DirectCast(Ent, Arc).Center)
                                ElseIf TypeOf Ent Is Circle Then
                                    Cands.Add(DirectCast(Ent, Circle).Center)
                                ElseIf Pce IsNot Nothing AndAlso Pce.IsArc Then
                                    Cands.Add(Pce.C)
                                End If
                            Case "QUA"
                                If TypeOf Ent Is Circle Then
                                    Dim Cir As Circle = DirectCast(Ent, Circle)
                                    For Each A As Double In {0.0, 0.5, 1.0, 1.5}
                                        Cands.Add(New Point3d(Cir.Center.X + Cir.Radius * Math.Cos(A * Math.PI), Cir.Center.Y + Cir.Radius * Math.Sin(A * Math.PI), Cir.Center.Z))
                                    Next
                                End If
                            Case "NOD", "INS"
                                Dim Pos As Reflection.PropertyInfo = Ent.GetType().GetProperty("Position")
                                If Pos IsNot Nothing AndAlso Pos.PropertyType Is GetType(Point3d) AndAlso (M = "INS" OrElse Ent.DxfName = "POINT") Then Cands.Add(CType(Pos.GetValue(Ent, Nothing), Point3d))
                            Case "INT"
                                For Each Oth As Entity In Ents
                                    If Oth Is Ent Then Continue For
                                    Dim Pts As New Point3dCollection()
                                    Ent.IntersectWith(Oth, Intersect.OnBothOperands, Pts, IntPtr.Zero, IntPtr.Zero)
                                    For Each P As Point3d In Pts
                                        If Math.Sqrt((P.X - input.X) ^ 2 + (P.Y - input.Y) ^ 2) <= Tol Then Cands.Add(P)
                                    Next
                                Next
                            Case "NEA"
                                If Crv IsNot Nothing Then Cands.Add(Crv.GetClosestPointTo(input, False))
                        End Select
                    Catch Ex As Teigha.Runtime.Exception
                    End Try
                Next
            Next
            Dim Best As Point3d = Point3d.Origin
            Dim BestDis As Double = Double.MaxValue
            For Each C As Point3d In Cands
                Dim Dis As Double = Math.Sqrt((C.X - input.X) ^ 2 + (C.Y - input.Y) ^ 2)
                If Dis < BestDis Then Best = C : BestDis = Dis
            Next
            Return Best
        End Function

        ''' <summary>The finite piece of a curve nearest the point in plan, or Nothing.</summary>
        Private Shared Function NearPiece(crv As Curve, pnt As Point3d) As CrvSeg
            If crv Is Nothing Then Return Nothing
            Dim Segs As List(Of CrvSeg) = crv.CrvSegs()
            If Segs Is Nothing Then Return Nothing
            Return Segs.Where(Function(Sg) Sg.IsFinite).OrderBy(Function(Sg) PlanDist(Sg, pnt)).FirstOrDefault()
        End Function

        ''' <summary>The plan distance from a point to a piece (a line's nearest point in plan; an arc's at the point's height moved to its plane).</summary>
        Private Shared Function PlanDist(sg As CrvSeg, pnt As Point3d) As Double
            Dim Q As Point3d
            If sg.IsArc Then
                Q = sg.PointAt(sg.ClosestT(New Point3d(pnt.X, pnt.Y, sg.C.Z), False))
            Else
                Dim A As Point3d = sg.StartPnt, B As Point3d = sg.EndPnt
                Dim Dx As Double = B.X - A.X, Dy As Double = B.Y - A.Y
                Dim L2 As Double = Dx * Dx + Dy * Dy
                Dim T As Double = If(L2 = 0, 0, Math.Max(0, Math.Min(1, ((pnt.X - A.X) * Dx + (pnt.Y - A.Y) * Dy) / L2)))
                Q = New Point3d(A.X + T * Dx, A.Y + T * Dy, 0)
            End If
            Return Math.Sqrt((Q.X - pnt.X) ^ 2 + (Q.Y - pnt.Y) ^ 2)
        End Function

        ''' <summary>The view shown: centre, height and width (the screen's proportions), twist.</summary>
        Public Function GetCurrentView() As ViewTableRecord
            Dim Scr As Point2d = CType(ApplicationServices.Core.Application.GetSystemVariable("SCREENSIZE"), Point2d)
            Return New ViewTableRecord() With {.CenterPoint = New Point2d(ViewCenter.X, ViewCenter.Y), .Height = ViewHeight, .Width = ViewHeight * Scr.X / Math.Max(1, Scr.Y), .ViewTwist = ViewTwist}
        End Function

        ''' <summary>Shows the view: its centre, and a height that fits both its height and its width on the screen.</summary>
        Public Sub SetCurrentView(value As ViewTableRecord)
            Dim Scr As Point2d = CType(ApplicationServices.Core.Application.GetSystemVariable("SCREENSIZE"), Point2d)
            Dim Asp As Double = Scr.X / Math.Max(1, Scr.Y)
            Dim Hgt As Double = Math.Max(value.Height, value.Width / Asp)
            PrvViews.Push(GetCurrentView())
            If Hgt > 0 Then ViewHeight = Hgt
            ViewCenter = New Point3d(value.CenterPoint.X, value.CenterPoint.Y, 0)
            ViewTwist = value.ViewTwist
        End Sub

        ''' <summary>
        ''' The block references the entity is seen through, innermost first: an attribute's own
        ''' reference; for an entity of a block definition, a reference to that block (itself seen
        ''' through the references of the blocks holding it, up to a layout). The point, in the
        ''' entity's block, is carried into the world on the way.
        ''' </summary>
        Friend Function Containers(ent As Entity, ByRef pnt As Point3d) As List(Of ObjectId)
            Dim Res As New List(Of ObjectId)
            Dim Db As Database = Document.Database
            Dim Cur As DBObject = ent
            Do
                If Cur.OwnerId.IsNull Then Exit Do
                Dim Own As DBObject = Db.Lookup(Cur.OwnerId.H)
                If TypeOf Own Is BlockReference Then
                    Res.Add(Own.ObjectId) : Cur = Own : Continue Do
                End If
                Dim Btr As BlockTableRecord = TryCast(Own, BlockTableRecord)
                If Btr Is Nothing OrElse IsInLayout(DirectCast(Cur, Entity)) Then Exit Do
                Dim Ref As BlockReference = Db.AllObjects().OfType(Of BlockReference)().FirstOrDefault(Function(R) Not R.IsErased AndAlso R.BlockTableRecord = Btr.ObjectId AndAlso Not Res.Contains(R.ObjectId))
                If Ref Is Nothing Then Exit Do
                Res.Add(Ref.ObjectId)
                pnt = pnt.TransformBy(Ref.BlockTransform)
                Cur = Ref
            Loop
            Return Res
        End Function

#End Region

    End Class

End Namespace
