' Stand-in for the CAD host (not the real host API): the host's FILLET, -BOUNDARY and ZOOM commands, which
' the add-in runs through the command line.
Imports Teigha.DatabaseServices
Imports Teigha.Geometry
Imports IntelliCAD.ApplicationServices
Imports IntelliCAD.EditorInput

Namespace CadHost

    Partial Public Module HostCommands

        ''' <summary>
        ''' FILLET at the radius FILLETRAD: Polyline, then a 2D polyline, rounds each corner between
        ''' two straight segments that are long enough; otherwise two lines are cut back (or drawn
        ''' out) to the arc that joins them, which is added to the drawing (with radius 0 they only
        ''' meet).
        ''' </summary>
        Private Sub Fillet()
            Dim Ed As Editor = Doc.Editor
            Dim Rad As Double = CDbl(Application.GetSystemVariable("FILLETRAD"))
            Dim FstOpt As New PromptEntityOptions(vbLf & "Select first object or [Polyline]: ")
            FstOpt.Keywords.Add("Polyline")
            Dim Fst As PromptEntityResult = Ed.GetEntity(FstOpt)
            If Fst.Status = PromptStatus.Keyword Then
                Dim Pln As PromptEntityResult = Ed.GetEntity(vbLf & "Select 2D polyline: ")
                If Pln.Status <> PromptStatus.OK Then Return
                Using Trn As Transaction = Doc.Database.TransactionManager.StartTransaction()
                    Dim Ply As Polyline = TryCast(Trn.GetObject(Pln.ObjectId, OpenMode.ForWrite), Polyline)
                    If Ply Is Nothing Then Console.WriteLine(vbLf & "Object is not a 2D polyline.") : Return
                    Console.WriteLine(vbLf & FilletCorners(Ply, Rad).ToString() & " lines were filleted")
                    Trn.Commit()
                End Using
                Return
            End If
            If Fst.Status <> PromptStatus.OK Then Return
            Dim Snd As PromptEntityResult = Ed.GetEntity(vbLf & "Select second object: ")
            If Snd.Status <> PromptStatus.OK Then Return
            Using Trn As Transaction = Doc.Database.TransactionManager.StartTransaction()
                Dim LnA As Line = TryCast(Trn.GetObject(Fst.ObjectId, OpenMode.ForWrite), Line)
                Dim LnB As Line = TryCast(Trn.GetObject(Snd.ObjectId, OpenMode.ForWrite), Line)
                If LnA Is Nothing OrElse LnB Is Nothing Then Console.WriteLine(vbLf & "Only lines can be filleted here.") : Return
                If FilletLines(LnA, LnB, Rad) Then Trn.Commit()
            End Using
        End Sub

        ''' <summary>The unit vector in plan from a to b, and the plan length.</summary>
        Private Function PlanDir(a As Point3d, b As Point3d, ByRef len As Double) As Vector3d
            len = Math.Sqrt((b.X - a.X) ^ 2 + (b.Y - a.Y) ^ 2)
            If len = 0 Then Return New Vector3d(0, 0, 0)
            Return New Vector3d((b.X - a.X) / len, (b.Y - a.Y) / len, 0)
        End Function

        ''' <summary>Rounds the polyline's corners; the count of corners rounded.</summary>
        Private Function FilletCorners(ply As Polyline, rad As Double) As Integer
            Dim Cnt As Integer = ply.NumberOfVertices
            Dim Pts As New List(Of Point2d), Bul As New List(Of Double)
            For I As Integer = 0 To Cnt - 1 : Pts.Add(ply.GetPoint2dAt(I)) : Bul.Add(ply.GetBulgeAt(I)) : Next
            Dim NewPts As New List(Of Point2d), NewBul As New List(Of Double)
            Dim Done As Integer = 0
            For I As Integer = 0 To Cnt - 1
                Dim HasPrv As Boolean = ply.Closed OrElse I > 0
                Dim HasNxt As Boolean = ply.Closed OrElse I < Cnt - 1
                Dim Prv As Integer = (I - 1 + Cnt) Mod Cnt, Nxt As Integer = (I + 1) Mod Cnt
                If rad > 0 AndAlso Cnt > 2 AndAlso HasPrv AndAlso HasNxt AndAlso Bul(Prv) = 0 AndAlso Bul(I) = 0 Then
                    Dim LenA As Double, LenB As Double
                    Dim DirA As Vector3d = PlanDir(New Point3d(Pts(Prv).X, Pts(Prv).Y, 0), New Point3d(Pts(I).X, Pts(I).Y, 0), LenA)
                    Dim DirB As Vector3d = PlanDir(New Point3d(Pts(I).X, Pts(I).Y, 0), New Point3d(Pts(Nxt).X, Pts(Nxt).Y, 0), LenB)
                    Dim Crs As Double = DirA.X * DirB.Y - DirA.Y * DirB.X
                    Dim Dfl As Double = Math.Atan2(Math.Abs(Crs), DirA.X * DirB.X + DirA.Y * DirB.Y)
                    Dim Tan As Double = rad * Math.Tan(Dfl / 2)
                    If LenA > 0 AndAlso LenB > 0 AndAlso Math.Abs(Crs) > 0.000000001 AndAlso Tan <= LenA AndAlso Tan <= LenB Then
                        NewPts.Add(New Point2d(Pts(I).X - DirA.X * Tan, Pts(I).Y - DirA.Y * Tan))
                        NewBul.Add(Math.Sign(Crs) * Math.Tan(Dfl / 4))
                        NewPts.Add(New Point2d(Pts(I).X + DirB.X * Tan, Pts(I).Y + DirB.Y * Tan))
                        NewBul.Add(0)
                        Done += 1
                        Continue For
                    End If
                End If
                NewPts.Add(Pts(I)) : NewBul.Add(Bul(I))
            Next
            For I As Integer = Cnt - 1 To 0 Step -1 : ply.RemoveVertexAt(I) : Next
            For I As Integer = 0 To NewPts.Count - 1 : ply.AddVertexAt(I, NewPts(I), NewBul(I), 0, 0) : Next
            Return Done
        End Function

        ''' <summary>Cuts the two lines back to the arc of the radius that joins them and adds the arc.</summary>
        Private Function FilletLines(lnA As Line, lnB As Line, rad As Double) As Boolean
            Dim Zed As Double = lnA.StartPoint.Z
            If {lnA.EndPoint.Z, lnB.StartPoint.Z, lnB.EndPoint.Z}.Any(Function(Z) Math.Abs(Z - Zed) > 0.000000001) Then
                Console.WriteLine(vbLf & "Lines are not coplanar.") : Return False
            End If
            ' Where the two lines (drawn out as far as needed) cross in plan.
            Dim A1 As Point3d = lnA.StartPoint, A2 As Point3d = lnA.EndPoint, B1 As Point3d = lnB.StartPoint, B2 As Point3d = lnB.EndPoint
            Dim Den As Double = (A2.X - A1.X) * (B2.Y - B1.Y) - (A2.Y - A1.Y) * (B2.X - B1.X)
            If Math.Abs(Den) < 0.000000001 Then Console.WriteLine(vbLf & "Lines are parallel.") : Return False
            Dim Par As Double = ((B1.X - A1.X) * (B2.Y - B1.Y) - (B1.Y - A1.Y) * (B2.X - B1.X)) / Den
            Dim Crossing As New Point3d(A1.X + Par * (A2.X - A1.X), A1.Y + Par * (A2.Y - A1.Y), Zed)
            ' Each line keeps its end farther from the crossing.
            Dim KepA As Boolean = A1.DistanceTo(Crossing) >= A2.DistanceTo(Crossing)
            Dim KepB As Boolean = B1.DistanceTo(Crossing) >= B2.DistanceTo(Crossing)
            Dim FarA As Point3d = If(KepA, A1, A2), FarB As Point3d = If(KepB, B1, B2)
            Dim LenA As Double, LenB As Double
            Dim DirA As Vector3d = PlanDir(FarA, Crossing, LenA)
            Dim DirB As Vector3d = PlanDir(Crossing, FarB, LenB)
            Dim Crs As Double = DirA.X * DirB.Y - DirA.Y * DirB.X
            Dim Dfl As Double = Math.Atan2(Math.Abs(Crs), DirA.X * DirB.X + DirA.Y * DirB.Y)
            Dim Tan As Double = rad * Math.Tan(Dfl / 2)
            If Tan > LenA OrElse Tan > LenB Then Console.WriteLine(vbLf & "Radius is too large.") : Return False
            Dim TanA As New Point3d(Crossing.X - DirA.X * Tan, Crossing.Y - DirA.Y * Tan, Zed)
            Dim TanB As New Point3d(Crossing.X + DirB.X * Tan, Crossing.Y + DirB.Y * Tan, Zed)
            If KepA Then lnA.EndPoint = TanA Else lnA.StartPoint = TanA
            If KepB Then lnB.EndPoint = TanB Else lnB.StartPoint = TanB
            If rad <= 0 OrElse Math.Abs(Crs) < 0.000000001 Then Return True
            ' The centre lies the radius off the first line, on the side the path turns to; the arc
            ' runs counterclockwise, from the first line on a left turn and from the second on a right one.
            Dim Sgn As Double = Math.Sign(Crs)
            Dim Ctr As New Point3d(TanA.X - DirA.Y * rad * Sgn, TanA.Y + DirA.X * rad * Sgn, Zed)
            Dim AngA As Double = Math.Atan2(TanA.Y - Ctr.Y, TanA.X - Ctr.X), AngB As Double = Math.Atan2(TanB.Y - Ctr.Y, TanB.X - Ctr.X)
            Dim Arc As New Arc(Ctr, rad, If(Sgn > 0, AngA, AngB), If(Sgn > 0, AngB, AngA))
            Arc.SetPropertiesFrom(lnA)
            AddToModelSpace(Arc)
            Return True
        End Function

        ''' <summary>-BOUNDARY: internal points until an empty answer; each adds the closed polyline around it.</summary>
        Private Sub TraceBoundaries()
            Dim Ed As Editor = Doc.Editor
            Do
                Dim Pnt As PromptPointResult = Ed.GetPoint(New PromptPointOptions(vbLf & "Pick internal point: "))
                If Pnt.Status <> PromptStatus.OK Then Return
                Dim Col As DBObjectCollection = Ed.TraceBoundary(Wcs(Pnt.Value), False)
                If Col.Count = 0 Then Console.WriteLine(vbLf & "Valid hatch boundary not found.")
                For Each Ent As Entity In Col : AddToModelSpace(Ent) : Next
            Loop
        End Sub

        ''' <summary>ZOOM, its Previous option only: the view shown before the last view change comes back.</summary>
        Private Sub Zoom()
            Dim Ed As Editor = Doc.Editor
            Dim Opt As New PromptKeywordOptions(vbLf & "Zoom [Previous]: ")
            Opt.Keywords.Add("Previous")
            If Ed.GetKeywords(Opt).Status <> PromptStatus.OK Then Return
            If Ed.PrvViews.Count = 0 Then Console.WriteLine(vbLf & "No previous view saved.") : Return
            Dim Vw As ViewTableRecord = Ed.PrvViews.Pop()
            Ed.ViewCenter = New Point3d(Vw.CenterPoint.X, Vw.CenterPoint.Y, 0) : Ed.ViewHeight = Vw.Height : Ed.ViewTwist = Vw.ViewTwist
        End Sub

    End Module

End Namespace
