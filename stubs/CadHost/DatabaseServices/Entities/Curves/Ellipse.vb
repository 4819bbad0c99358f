' Stand-in for the CAD host (not the real host API): the ellipse entity.
Imports Teigha.Geometry

Namespace Teigha.DatabaseServices

    ''' <summary>
    ''' An ellipse or elliptical arc: centre, normal, major axis (a vector half the major diameter
    ''' long), the ratio of minor to major radius, and start and end angles from the major axis.
    ''' Its parameter t gives the point centre + cos t·major + sin t·minor. For lengths, distances
    ''' and closest points it is taken as the polyline of 64 points a turn, even in the parameter.
    ''' </summary>
    Partial Public Class Ellipse
        Inherits Curve

        Private Const TurnSegs As Integer = 64

        Private Cen As Point3d
        Private Nrm As Vector3d = New Vector3d(0, 0, 1)
        Private Maj As Vector3d = New Vector3d(1, 0, 0)
        Private Ratio As Double = 1
        Private StaAng As Double
        Private EndAng As Double

        Public Sub New()
        End Sub

        Public Sub New(center As Point3d, unitNormal As Vector3d, majorAxis As Vector3d, radiusRatio As Double, startAngle As Double, endAngle As Double)
            Cen = center : Nrm = NormalOrZ(unitNormal) : Maj = majorAxis : Ratio = radiusRatio
            StaAng = NormAng(startAngle) : EndAng = NormAng(endAngle)
        End Sub

        Public Property Center As Point3d
            Get
                Return Cen
            End Get
            Set(value As Point3d)
                Cen = value
            End Set
        End Property

        Public ReadOnly Property Normal As Vector3d
            Get
                Return Nrm
            End Get
        End Property

        Public ReadOnly Property MajorAxis As Vector3d
            Get
                Return Maj
            End Get
        End Property

        Public ReadOnly Property MinorAxis As Vector3d
            Get
                Return VMul(VUnit(VCross(Nrm, Maj)), VLen(Maj) * Ratio)
            End Get
        End Property

        ''' <summary>The parameter of an angle from the major axis (tan angle = ratio · tan t).</summary>
        Private Function ParamOfAngle(a As Double) As Double
            Return NormAng(Math.Atan2(Math.Sin(a), Ratio * Math.Cos(a)))
        End Function

        Public Overrides ReadOnly Property StartParam As Double
            Get
                Return ParamOfAngle(StaAng)
            End Get
        End Property

        Public Overrides ReadOnly Property EndParam As Double
            Get
                Dim S As Double = StartParam
                Dim Sw As Double = NormAng(ParamOfAngle(EndAng) - S)
                Return S + If(Sw < 1.0E-12, 2 * Math.PI, Sw)
            End Get
        End Property

        Private Function PointAtT(t As Double) As Point3d
            Return Cen + VAdd(VMul(Maj, Math.Cos(t)), VMul(MinorAxis, Math.Sin(t)))
        End Function

        Private Function SegCount() As Integer
            Return Math.Max(1, CInt(Math.Ceiling(TurnSegs * (EndParam - StartParam) / (2 * Math.PI) - 0.000000001)))
        End Function

        Friend Overrides Function Pieces() As List(Of CrvSeg)
            Dim Res As New List(Of CrvSeg)
            Dim S As Double = StartParam, H As Double = (EndParam - S) / SegCount()
            For I As Integer = 0 To SegCount() - 1 : Res.Add(CrvSeg.Lin(PointAtT(S + I * H), PointAtT(S + (I + 1) * H))) : Next
            Return Res
        End Function

        Friend Overrides Function Locate(param As Double, pcs As List(Of CrvSeg), ByRef idx As Integer) As Double
            Dim H As Double = (EndParam - StartParam) / pcs.Count
            Dim Rel As Double = (param - StartParam) / H
            idx = Math.Max(0, Math.Min(pcs.Count - 1, CInt(Math.Floor(Rel))))
            Return pcs(idx).T0 + (Rel - idx) * (pcs(idx).T1 - pcs(idx).T0)
        End Function

        Friend Overrides Function ParamOf(idx As Integer, t As Double, pcs As List(Of CrvSeg)) As Double
            Dim H As Double = (EndParam - StartParam) / pcs.Count
            Dim S As CrvSeg = pcs(idx)
            Return StartParam + (idx + If(S.T1 > S.T0, (t - S.T0) / (S.T1 - S.T0), 0.0)) * H
        End Function

        ''' <summary>The box of the ends and of the points farthest along each world axis that lie on the ellipse's run.</summary>
        Public Overrides ReadOnly Property GeometricExtents As Extents3d
            Get
                Dim S As Double = StartParam, E As Double = EndParam
                Dim Ext As New Extents3d(PointAtT(S), PointAtT(S))
                Ext.AddPoint(PointAtT(E))
                Dim Mn As Vector3d = MinorAxis
                For Each Ax In {New Double() {Maj.X, Mn.X}, New Double() {Maj.Y, Mn.Y}, New Double() {Maj.Z, Mn.Z}}
                    Dim Th As Double = Math.Atan2(Ax(1), Ax(0))
                    For Each T In {Th, Th + Math.PI}
                        Dim Rel As Double = NormAng(T - S)
                        If S + Rel <= E Then Ext.AddPoint(PointAtT(S + Rel))
                    Next
                Next
                Return Ext
            End Get
        End Property

        Public Overrides Property Closed As Boolean
            Get
                Return NormAng(EndAng - StaAng) < 1.0E-12
            End Get
            Set(value As Boolean)
                Throw New Teigha.Runtime.Exception(Teigha.Runtime.ErrorStatus.NotApplicable, "eNotApplicable")
            End Set
        End Property

        Public Overrides ReadOnly Property IsPlanar As Boolean
            Get
                Return True
            End Get
        End Property

        Public Overrides Sub TransformBy(transform As Matrix3d)
            Cen = XPnt(transform, Cen)
            Maj = XVec(transform, Maj)
            If XDet(transform) < 0 Then
                ' A mirror runs the ellipse the other way about its new normal: the angles turn over.
                Dim Tmp As Double = StaAng
                StaAng = NormAng(-EndAng) : EndAng = NormAng(-Tmp)
            End If
            Nrm = XNormal(transform, Nrm)
        End Sub

        Friend Overrides ReadOnly Property DxfName As String
            Get
                Return "ELLIPSE"
            End Get
        End Property

        Public Overrides Function Describe() As String
            Return "centre " & FmtPt(Cen) & " major radius " & Fmt(VLen(Maj)) & " ratio " & Fmt(Ratio)
        End Function
    End Class

End Namespace
