' Designs a building pad against a ground surface. Starting from a closed footprint, it fans
' side-slope vectors out of each corner and sets others along each edge. Each vector is tilted up
' for cut or down for fill and cut off where it meets the named surface, and the vector ends form
' the daylight boundary. Calls must run in the order Initialize or MovePadBase, then BuildVectors,
' ProjectVectors and BuildBoundary, because each step reads the list the previous one filled and
' BuildVectors only appends. CalcVolumes then triangulates the pad top and the side-slope strips,
' pairs each finish triangle with a ground copy, and reports cut, fill and area figures.
Imports System.Windows.Forms
Imports Teigha.Geometry
Imports IntelliCAD.EditorInput
Imports System.Linq
Imports Teigha.DatabaseServices

Public Class PadBuilder

    ''' <summary>
    ''' Angular spacing between fan vectors at a corner, in the same degree units as the +90 and
    ''' +270 offsets used on azimuths.
    ''' </summary>
    Public AngSpc As Double = 10
    ''' <summary>
    ''' CutFac and FilFac multiply VecLen to give the rise (cut) or drop (fill) applied to a vector
    ''' end before it is intersected with the surface.
    ''' </summary>
    Public CutFac As Double = 1
    Public FilFac As Double = 1
    ''' <summary>
    ''' Target spacing of perpendicular vectors along each edge; the actual spacing is stretched so
    ''' each edge divides into whole steps.
    ''' </summary>
    Public LinSpc As Double = 5
    Public SurNam As String = ""
    ''' <summary>
    ''' Horizontal length of every unprojected vector, and also the base of the cut and fill rise.
    ''' </summary>
    Public VecLen As Double = 50

    ''' <summary>
    ''' OrgLst holds the unprojected vectors from BuildVectors, and ProjectVectors fills PrjLst from
    ''' them in the same order.
    ''' </summary>
    Private OrgLst As New List(Of Segment)
    Private PrjLst As New List(Of Segment)
    Private BndPts As New List(Of Point3d)
    Private PadPts As New List(Of Point3d)
    ''' <summary>
    ''' Kept in matching order: entry i of GrdLst is a clone of entry i of FinLst with elevations
    ''' read from the surface.
    ''' </summary>
    Private GrdLst As New List(Of Triangle)
    Private FinLst As New List(Of Triangle)

    ''' <summary>
    ''' The boundary follows the projected vector order, so corner fans and edge vectors interleave
    ''' as BuildVectors created them; it stays empty until ProjectVectors has run.
    ''' </summary>
    Public Sub BuildBoundary()

        BndPts.Clear()
        For Each Vec As Segment In PrjLst
            BndPts.Add(Vec.EndPnt)
        Next

    End Sub

    ''' <summary>
    ''' Appends to OrgLst without clearing it, so it must follow Initialize or MovePadBase; calling
    ''' it twice duplicates every vector.
    ''' </summary>
    Public Sub BuildVectors()

        Dim BegPnt As Point3d, MidPnt As Point3d, EndPnt As Point3d
        Dim BegVec As Double, EndVec As Double
        Dim LftVec As Double, RgtVec As Double, AngVal As Double, LftPnt As Point3d, RgtPnt As Point3d
        Dim TmpLst As List(Of Segment)
        Dim NumSpn As Integer, NumInc As Integer
        Dim EndChk As Boolean, OfsVal As Double, IncVal As Double, CurInd As Integer

        For I = 0 To PadPts.Count - 1

            ' Neighbours wrap around, so vertex 0 pairs with the last vertex and the last vertex
            ' pairs with vertex 0.
            MidPnt = PadPts(I) : BegPnt = PadPts(IIf(I = 0, PadPts.Count - 1, I - 1)) : EndPnt = PadPts(IIf(I < PadPts.Count - 1, I + 1, 0))
            BegVec = SupExtMath.Azimuth(MidPnt, BegPnt)
            EndVec = SupExtMath.Azimuth(MidPnt, EndPnt)
            ' LftVec is perpendicular to the incoming edge and RgtVec to the outgoing edge; the
            ' fan sweeps from one to the other.
            LftVec = BegVec + 90
            RgtVec = EndVec + 270
            LftPnt = SupExtMath.PntPolar(MidPnt, LftVec, VecLen, Double.MinValue)
            RgtPnt = SupExtMath.PntPolar(MidPnt, RgtVec, VecLen, Double.MinValue)
            AngVal = SupExtMath.Angle3P(MidPnt, LftPnt, RgtPnt, True)
            ' NumSpn rounds AngVal/AngSpc to a whole number and IncVal spreads AngVal evenly over
            ' it; an AngVal of 90 with AngSpc 10 gives 9 spans of 10.
            NumSpn = AngVal / AngSpc : IncVal = AngVal / NumSpn : TmpLst = New List(Of Segment)

            ' Both end directions are skipped, and the half-step margin keeps floating error from
            ' adding the last one; 90 degrees in 10-degree steps yields 8 rays, at +10 through
            ' +80.
            For J = LftVec + IncVal To LftVec + AngVal - IncVal * 0.5 Step IncVal
                Dim EndPnt2 As Point3d = SupExtMath.PntPolar(MidPnt, J, VecLen, Double.MinValue)
                Dim NewVec As New Segment() With {.BegPnt = MidPnt, .EndPnt = EndPnt2}
                TmpLst.Add(NewVec)
            Next

            ' If any fan ray ends inside the footprint, the whole fan for that corner is dropped.
            EndChk = False
            For Each PadVec In TmpLst
                If SupExtPoint3d.Encloses(PadPts, PadVec.EndPnt) Then EndChk = True : Exit For
            Next

            If EndChk = False Then
                For Each PadVec In TmpLst
                    OrgLst.Add(PadVec)
                Next
            End If

            ' NumInc rounds the edge length to whole LinSpc steps and IncVal stretches the step to
            ' fit; a 23-unit edge with LinSpc 5 gives 5 steps of 4.6.
            OfsVal = 0 : Dim SegLen As Double = SupExtMath.Distance(MidPnt, EndPnt, False) : NumInc = SegLen / LinSpc : IncVal = SegLen / NumInc

            ' Runs NumInc + 1 times, so both ends of the edge get a perpendicular, all turned
            ' EndVec + 270 like RgtVec.
            For J = 0 To NumInc
                Dim NewVec As New Segment() With {.BegPnt = SupExtMath.PntPolar(MidPnt, EndVec, OfsVal, Double.MinValue)}
                NewVec.EndPnt = SupExtMath.PntPolar(NewVec.BegPnt, EndVec + 270, VecLen, Double.MinValue)
                OrgLst.Add(NewVec)
                OfsVal += IncVal
            Next

        Next

        Dim BegVec2 As New Segment
        Dim DelLst As New List(Of Segment)
        Dim AddDic As New Dictionary(Of Integer, Segment)

        ' Where exactly two vectors start at exactly the same point (CurInd reaches 2), the pair
        ' is merged into one vector that ends at the midpoint of their two ends.
        For I = 0 To OrgLst.Count - 1 'adjust first points

            CurInd = 1 : Dim PadVec As Segment = OrgLst(I)
            For Each AdjVec In OrgLst
                If PadVec.Equals(AdjVec) = False Then
                    If AdjVec.BegPnt.Equals(PadVec.BegPnt) Then BegVec2 = AdjVec : CurInd += 1
                End If
            Next

            ' The DelLst check stops the partner, on its own turn, from merging with the vector
            ' already marked for removal.
            If CurInd = 2 AndAlso Not DelLst.Contains(PadVec) Then

                Dim HalPnt As Point3d = SupExtPoint3d.HalfWayTo(PadVec.EndPnt, BegVec2.EndPnt)
                Dim NewVec As New Segment(PadVec.BegPnt, HalPnt)
                ' Replacements are keyed by index and applied before any removal, so the indices
                ' still point at the intended entries.
                AddDic.Add(I, NewVec) : DelLst.Add(BegVec2)

            End If

        Next

        For Each AddKvp In AddDic
            OrgLst(AddKvp.Key) = AddKvp.Value
        Next
        For Each Del In DelLst
            OrgLst.Remove(Del)
        Next

    End Sub

    ''' <summary>
    ''' Returns an empty dictionary, leaving both triangle lists untouched, when any projected
    ''' vectors intersect.
    ''' </summary>
    Public Function CalcVolumes() As Dictionary(Of String, String)
        Dim ResDic As New Dictionary(Of String, String)
        Dim PrjVec As New List(Of Segment)(GetVectors())
        If SegmentList.HasIntersects(PrjVec) Then Return ResDic
        Using AtcTrn As Transaction = SupExtDatabase.ActDbs.TransactionManager.StartTransaction() 'open transaction
            Dim PadCur As Curve = TryCast(SupExtPoint3d.ToPolyline(PadPts), Curve)
            ' This local list shadows the BndPts field and holds vector start points set to the
            ' pad outline's elevation at that spot.
            Dim BndPts As New List(Of Point3d)
            For Each Vec In PrjVec
                Dim BndPnt As Point3d = Vec.BegPnt
                SupExtPoint3d.SetElevAbsolute(BndPnt, SupExtCurve.ElevationAtPoint(PadCur, BndPnt))
                SupExtPoint3d.CheckAdd(BndPts, BndPnt)
            Next
            GrdLst.Clear()
            ' The pad top is the triangulation of those start points; each ground triangle is a
            ' clone with its three elevations read from the surface.
            FinLst = Triangulation.Triangulate(BndPts, True)
            For Each FinTri In FinLst
                Dim GrdTri As Triangle = FinTri.Clone()
                GrdTri.ElevationA = Surfaces.ElevAtPoint(FinTri.PointA, SurNam)
                GrdTri.ElevationB = Surfaces.ElevAtPoint(FinTri.PointB, SurNam)
                GrdTri.ElevationC = Surfaces.ElevAtPoint(FinTri.PointC, SurNam)
                GrdLst.Add(GrdTri)
            Next
            ' Appending the first vector closes the ring, so the last vector also pairs with the
            ' first.
            PrjVec.Add(PrjVec(0))
            Dim LstVec As Segment = PrjVec(0)
            For I = 1 To PrjVec.Count - 1
                Dim CurVec As Segment = PrjVec(I)
                ' Consecutive vectors that share a start form one triangle; otherwise the quad
                ' between them splits into two. In the ground copies, only the vertices at vector
                ' starts are re-read from the surface, while vector ends keep their projected
                ' elevations.
                If CurVec.BegPnt.IsEqualTo(LstVec.BegPnt) Then
                    Dim FinTri As New Triangle(CurVec.BegPnt, CurVec.EndPnt, LstVec.EndPnt, 0)
                    FinLst.Add(FinTri)
                    Dim GrdTri As Triangle = FinTri.Clone()
                    GrdTri.ElevationA = Surfaces.ElevAtPoint(FinTri.PointA, SurNam)
                    GrdLst.Add(GrdTri)
                Else
                    Dim FinTri01 As New Triangle(LstVec.BegPnt, LstVec.EndPnt, CurVec.EndPnt, 0)
                    Dim GrdTri01 As Triangle = FinTri01.Clone()
                    GrdTri01.ElevationA = Surfaces.ElevAtPoint(LstVec.BegPnt, SurNam)
                    Dim FinTri02 As New Triangle(LstVec.BegPnt, CurVec.EndPnt, CurVec.BegPnt, 0)
                    Dim GrdTri02 As Triangle = FinTri02.Clone()
                    GrdTri02.ElevationA = Surfaces.ElevAtPoint(LstVec.BegPnt, SurNam)
                    GrdTri02.ElevationC = Surfaces.ElevAtPoint(CurVec.BegPnt, SurNam)
                    FinLst.Add(FinTri01)
                    FinLst.Add(FinTri02)
                    GrdLst.Add(GrdTri01)
                    GrdLst.Add(GrdTri02)
                End If
                LstVec = CurVec
            Next
            ' All seven results are formatted to one decimal under keys named after the VolResults
            ' fields.
            Dim VolRes As Triangulation.VolResults = TriangleList.Volumes(GrdLst, FinLst)
            ResDic.Add("CutVol", VolRes.CutVol.ToString("0.0"))
            ResDic.Add("FilVol", VolRes.FilVol.ToString("0.0"))
            ResDic.Add("CutAre", VolRes.CutAre.ToString("0.0"))
            ResDic.Add("FilAre", VolRes.FilAre.ToString("0.0"))
            ResDic.Add("FltAre", VolRes.FltAre.ToString("0.0"))
            ResDic.Add("PriAre", VolRes.PriAre.ToString("0.0"))
            ResDic.Add("SecAre", VolRes.SecAre.ToString("0.0"))
            AtcTrn.Commit()
        End Using
        Return ResDic
    End Function

    ''' <summary>
    ''' Copy of the boundary with its first point repeated to close it; indexing (0) throws on an
    ''' empty list, so BuildBoundary must have produced points.
    ''' </summary>
    Public Function GetBoundary() As List(Of Point3d)
        Dim PntLst As New List(Of Point3d)(BndPts)
        PntLst.Add(PntLst(0))
        Return PntLst
    End Function

    ''' <summary>
    ''' GetFinishTri, GetGroundTri and GetVectors return the live lists, not copies.
    ''' </summary>
    Public Function GetFinishTri() As List(Of Triangle)
        Return FinLst
    End Function

    Public Function GetGroundTri() As List(Of Triangle)
        Return GrdLst
    End Function

    ''' <summary>
    ''' Closed copy of the footprint, built the same way as GetBoundary.
    ''' </summary>
    Public Function GetPadBase() As List(Of Point3d)
        Dim PntLst As New List(Of Point3d)(PadPts)
        PntLst.Add(PntLst(0))
        Return PntLst
    End Function

    Public Function GetVectors() As List(Of Segment)
        Return PrjLst
    End Function

    Public Sub Initialize(UsePts As List(Of Point3d))
        ' Clockwise order keeps the +90 and +270 offsets in BuildVectors on the same side of every
        ' edge; Reverse changes the caller's list in place.
        If SupExtPoint3d.Clockwise(UsePts) = False Then UsePts.Reverse()
        PadPts = SupExtPoint3d.Closed(UsePts, False, 0.00000001)
        OrgLst.Clear() : PrjLst.Clear()
    End Sub

    ''' <summary>
    ''' Clears the vector lists because BuildVectors appends; the boundary and triangles keep their
    ''' previous contents until rebuilt.
    ''' </summary>
    Public Sub MovePadBase(OfsVec As Vector3d)
        For I = 0 To PadPts.Count - 1
            PadPts(I) = New Point3d(PadPts(I).X + OfsVec.X, PadPts(I).Y + OfsVec.Y, PadPts(I).Z + OfsVec.Z)
        Next
        OrgLst.Clear() : PrjLst.Clear()
    End Sub

    Public Sub ProjectVectors()
        PrjLst.Clear()
        For Each Vec In OrgLst
            Dim BegPnt As Point3d = Vec.BegPnt, EndPnt As Point3d = Vec.EndPnt : Dim EndHgt As Double = EndPnt.Z
            Dim GndElv As Double = Surfaces.ElevAtPoint(Vec.BegPnt, SurNam)
            ' Elevations at or below -32767 are treated as no surface, and such a vector is kept
            ' at its unprojected end.
            If GndElv > -32767 Then
                ' Ground above the pad start means cut, so the end is raised by VecLen × CutFac;
                ' otherwise it is lowered by VecLen × FilFac. With VecLen 50 and CutFac 1, a
                ' 50-unit run rises 50.
                If GndElv > Vec.BegPnt.Z Then EndHgt += VecLen * CutFac Else EndHgt -= VecLen * FilFac
                SupExtPoint3d.SetElevAbsolute(EndPnt, EndHgt) : Dim IntPnt As Point3d = Surfaces.Intersection(SurNam, BegPnt, EndPnt)
                ' A default point from Intersection counts as no hit and leaves the end
                ' unprojected.
                If IntPnt.Equals(New Point3d()) = False Then Vec.EndPnt = IntPnt
            End If
            PrjLst.Add(Vec)
        Next
    End Sub

End Class
