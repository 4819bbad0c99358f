' Draws grade annotations over figures as a DrawableOverrule: WorldDraw lets the base class draw
' the figure and then adds coloured segments, arrows, labels and vertex marks. Every setting lives
' in a Shared field behind an instance property, so all RegenOverrule instances read and write one
' configuration, which WorldDraw reads on each draw. Segment colours come from RangeColor in the
' Support module using the DrwSlpDic thresholds, which must be assigned before DrwSegCol is turned
' on. Label widths come from ExtentsBox. SnapOverrule derives from OsnapOverrule and overrides
' nothing.
Imports Teigha
Imports Teigha.DatabaseServices
Imports Teigha.GraphicsInterface
Imports Teigha.Geometry
Imports System.Drawing


''' <summary>
''' 
''' RegenOverrule Class
''' 
''' Objects for Grid Polyline Annotations
''' 
''' </summary>


Public Class RegenOverrule
    Inherits DrawableOverrule

#Region "Override Functions"

    ''' <summary>
    ''' Draws the figure, then, while labelling is on, its annotations: each segment coloured by the
    ''' colour range its slope falls in; on each segment at least PrmMinLen long, a direction arrow,
    ''' the grade (percent) above it and the plan distance below it; at each vertex a tic cross and,
    ''' stacked beside it, the station, the elevation and H or L marks for a local high or low
    ''' (higher or lower than both neighbours) and for the figure's overall HIGH and LOW. Objects of
    ''' other drawings (XRefs) are annotated only when PrcRefObj is set. Text is TEXTSIZE high.
    ''' </summary>
    Public Overrides Function WorldDraw(ByVal drawable As Drawable, ByVal wd As WorldDraw) As Boolean

        ' The base drawing runs first so the annotations lie over the figure, and its result is
        ' returned unchanged on every path.
        Dim Result As Boolean = MyBase.WorldDraw(drawable, wd)
        Dim FigEnt As Entity = TryCast(drawable, Entity)
        If Not PrcAct OrElse FigEnt Is Nothing Then Return Result
        If Not RefObj AndAlso FigEnt.Database IsNot SupExtDatabase.ActDbs Then Return Result

        Dim VtxLst As List(Of Point3d) = Vertex3dList.Points(GenFigures.GetData(FigEnt))
        ' With fewer than two vertices there is no segment to annotate.
        If VtxLst.Count < 2 Then Return Result
        ' The count is taken before the closing vertex is added, so the vertex loop labels each
        ' real vertex once while the segment loop still reaches the closing segment.
        Dim VtxCnt As Integer = VtxLst.Count
        ' A closed figure gets its closing segment, from the last vertex back to the first.
        Dim FigCrv As Curve = TryCast(FigEnt, Curve)
        If (FigCrv IsNot Nothing AndAlso FigCrv.Closed) OrElse TypeOf FigEnt Is Face Then VtxLst.Add(VtxLst(0))

        Dim TxtSty As New TextStyle
        TxtSty.TextSize = SupExtDatabase.ActDbs.Textsize
        Dim TxtHgt As Double = TxtSty.TextSize
        ' The current colour is saved so each coloured segment can restore it, and later lines and
        ' text keep the figure's own colour.
        Dim OldCol As Short = wd.SubEntityTraits.Color

        For Idx As Integer = 0 To VtxLst.Count - 2
            Dim BegPnt As Point3d = VtxLst(Idx)
            Dim EndPnt As Point3d = VtxLst(Idx + 1)
            Dim SegLen As Double = SupExtPoint3d.DistanceTo(BegPnt, EndPnt, False)
            Dim SegSlp As Double = SupExtPoint3d.SlopeTo(BegPnt, EndPnt)
            If SegCol Then
                ' RangeColor picks a colour by the segment's absolute slope and ClosestACI turns
                ' it into an index colour; the segment is then redrawn over the figure in that
                ' colour.
                wd.SubEntityTraits.Color = SupExtColor.ClosestACI(RangeColor(SlpDic, SegSlp))
                wd.Geometry.WorldLine(BegPnt, EndPnt)
                wd.SubEntityTraits.Color = OldCol
            End If
            ' The SegLen > 0 test leaves out zero-length segments, whose direction could not be
            ' normalised; with PrmMinLen at 0, every other segment is labelled.
            If SegLbl AndAlso SegLen > 0.0 AndAlso SegLen >= MinLen Then
                Dim MidPnt As Point3d = SupExtPoint3d.HalfWayTo(BegPnt, EndPnt)
                ' The direction is flattened to plan, so arrows and labels lie flat whatever the
                ' rise.
                Dim SegDir As Vector3d = New Vector3d(EndPnt.X - BegPnt.X, EndPnt.Y - BegPnt.Y, 0.0).GetNormal()
                If SegArr Then
                    ' The arrow points along the segment, from its first vertex toward its next.
                    Dim TipPnt As Point3d = MidPnt + SegDir * TxtHgt
                    Dim BakVec As Vector3d = SegDir * -TxtHgt
                    ' Z crossed with the direction points to the segment's left. With TxtHgt 2 on
                    ' a segment running east, the shaft runs from 2 units behind the midpoint to 2
                    ' units ahead, and each head line goes back 2 and 1 to one side.
                    Dim SidVec As Vector3d = Vector3d.ZAxis.CrossProduct(SegDir) * (TxtHgt * 0.5)
                    wd.Geometry.WorldLine(MidPnt - SegDir * TxtHgt, TipPnt)
                    wd.Geometry.WorldLine(TipPnt, TipPnt + BakVec + SidVec)
                    wd.Geometry.WorldLine(TipPnt, TipPnt + BakVec - SidVec)
                End If
                ' Labels read left to right, so a segment running west is labelled the other way.
                Dim TxtDir As Vector3d = If(SegDir.X < 0.0, SegDir.Negate(), SegDir)
                ' A segment running due south has X 0 and is not flipped, so its text runs
                ' downward. The grade sits half a text height to the up side and the distance one
                ' and a half heights to the other side; a slope of 0.0523 reads "5.23%".
                Dim TxtUpv As Vector3d = Vector3d.ZAxis.CrossProduct(TxtDir)
                If SegGrd Then DrawLabel(wd, TxtSty, (SegSlp * 100.0).ToString("0.00") & "%", MidPnt + TxtUpv * (TxtHgt * 0.5), TxtDir)
                If SegDis Then DrawLabel(wd, TxtSty, SegLen.ToString("0.00"), MidPnt - TxtUpv * (TxtHgt * 1.5), TxtDir)
            End If
        Next

        If VtxLbl Then
            ' The range includes the closing vertex, which repeats the first and so changes
            ' neither value.
            Dim ElvMax As Double = VtxLst.Max(Function(P) P.Z)
            Dim ElvMin As Double = VtxLst.Min(Function(P) P.Z)
            ' Adds up the same distance the segment labels use, giving each vertex its station
            ' from the first vertex.
            Dim StaDis As Double = 0.0
            For Idx As Integer = 0 To VtxCnt - 1
                Dim VtxPnt As Point3d = VtxLst(Idx)
                If Idx > 0 Then StaDis += SupExtPoint3d.DistanceTo(VtxLst(Idx - 1), VtxPnt, False)
                If VtxTic Then
                    wd.Geometry.WorldLine(VtxPnt + New Vector3d(-TxtHgt * 0.5, 0, 0), VtxPnt + New Vector3d(TxtHgt * 0.5, 0, 0))
                    wd.Geometry.WorldLine(VtxPnt + New Vector3d(0, -TxtHgt * 0.5, 0), VtxPnt + New Vector3d(0, TxtHgt * 0.5, 0))
                End If
                Dim LabLst As New List(Of String)
                If VtxSta Then LabLst.Add(GenFormat.FmtStation(StaDis))
                If VtxElv Then LabLst.Add(VtxPnt.Z.ToString("0.00"))
                ' Only vertices with a neighbour on each side are compared. The bound uses VtxLst,
                ' so on a closed figure the last real vertex is compared with the repeated first
                ' vertex, while the first vertex never gets H or L.
                If VtxLhl AndAlso Idx > 0 AndAlso Idx < VtxLst.Count - 1 Then
                    If VtxPnt.Z > VtxLst(Idx - 1).Z AndAlso VtxPnt.Z > VtxLst(Idx + 1).Z Then LabLst.Add("H")
                    If VtxPnt.Z < VtxLst(Idx - 1).Z AndAlso VtxPnt.Z < VtxLst(Idx + 1).Z Then LabLst.Add("L")
                End If
                ' A flat figure gets neither mark; every vertex that ties the maximum gets HIGH
                ' and every vertex that ties the minimum gets LOW.
                If VtxOhl AndAlso ElvMax > ElvMin Then
                    If VtxPnt.Z = ElvMax Then LabLst.Add("HIGH")
                    If VtxPnt.Z = ElvMin Then LabLst.Add("LOW")
                End If
                For LabIdx As Integer = 0 To LabLst.Count - 1
                    ' Labels start one text height to the right and step down 1.5 heights each:
                    ' with TxtHgt 2, the first sits at +1, the second at -2 and the third at -5.
                    wd.Geometry.Text(VtxPnt + New Vector3d(TxtHgt, TxtHgt * (0.5 - 1.5 * LabIdx), 0), Vector3d.ZAxis, Vector3d.XAxis, LabLst(LabIdx), True, TxtSty)
                Next
            Next
        End If

        Return Result

    End Function

    ''' <summary>Draws the text centred on CenPnt along TxtDir, measured with ExtentsBox.</summary>
    Private Shared Sub DrawLabel(wd As WorldDraw, TxtSty As TextStyle, TxtVal As String, CenPnt As Point3d, TxtDir As Vector3d)
        ' The width is an estimate; "5.23%" at height 2 is 5 × 2 × 0.95 = 9.5 wide, so the text
        ' starts 4.75 before CenPnt.
        Dim TxtBox As Extents2d = ExtentsBox(TxtSty, TxtVal, True, True, wd)
        wd.Geometry.Text(CenPnt - TxtDir * (TxtBox.MaxPoint.X * 0.5), Vector3d.ZAxis, TxtDir, TxtVal, True, TxtSty)
    End Sub

#End Region

#Region "Client Data Variables"

    ''' <summary>
    ''' Every setting starts off, so nothing is annotated until PrcActTog and the wanted drawing
    ''' toggles are set.
    ''' </summary>
    Private Shared PrcAct As Boolean = False
    Private Shared PrcArc As Boolean = False
    Private Shared PrcLin As Boolean = False
    Private Shared PrcFac As Boolean = False
    Private Shared PrcFea As Boolean = False
    Private Shared PrcPln As Boolean = False
    Private Shared PrcPl3 As Boolean = False
    Private Shared MinLen As Double = 0.0
    Private Shared RefObj As Boolean = False
    Private Shared SegCol As Boolean = False
    Private Shared SegLbl As Boolean = False
    Private Shared SegArr As Boolean = False
    Private Shared SegGrd As Boolean = False
    Private Shared SegDis As Boolean = False
    ''' <summary>
    ''' Keys are slope thresholds compared with the absolute slope as a fraction, 0.05 for 5%; the
    ''' field is Nothing until DrwSlpDic is set.
    ''' </summary>
    Private Shared SlpDic As Dictionary(Of Double, Color)
    Private Shared VtxLbl As Boolean = False
    Private Shared VtxTic As Boolean = False
    Private Shared VtxSta As Boolean = False
    Private Shared VtxElv As Boolean = False
    Private Shared VtxLhl As Boolean = False
    Private Shared VtxOhl As Boolean = False

    Public Property PrcActTog As Boolean
        Get
            Return PrcAct
        End Get
        Set(ByVal value As Boolean)
            PrcAct = value
        End Set
    End Property

    Public Property PrcArcObj As Boolean
        Get
            Return PrcArc
        End Get
        Set(ByVal value As Boolean)
            PrcArc = value
        End Set
    End Property

    Public Property PrcLinObj As Boolean
        Get
            Return PrcLin
        End Get
        Set(ByVal value As Boolean)
            PrcLin = value
        End Set
    End Property


    Public Property PrcFacObj As Boolean
        Get
            Return PrcFac
        End Get
        Set(ByVal value As Boolean)
            PrcFac = value
        End Set
    End Property

    Public Property PrcFeaObj As Boolean
        Get
            Return PrcFea
        End Get
        Set(ByVal value As Boolean)
            PrcFea = value
        End Set
    End Property


    Public Property PrcPlnObj As Boolean
        Get
            Return PrcPln
        End Get
        Set(ByVal value As Boolean)
            PrcPln = value
        End Set
    End Property

    Public Property PrcPl3Obj As Boolean
        Get
            Return PrcPl3
        End Get
        Set(ByVal value As Boolean)
            PrcPl3 = value
        End Set
    End Property

    Public Property PrcRefObj As Boolean
        Get
            Return RefObj
        End Get
        Set(ByVal value As Boolean)
            RefObj = value
        End Set
    End Property


    Public Property DrwSegCol As Boolean
        Get
            Return SegCol
        End Get
        Set(ByVal value As Boolean)
            SegCol = value
        End Set
    End Property


    Public Property DrwSegLbl As Boolean
        Get
            Return SegLbl
        End Get
        Set(ByVal value As Boolean)
            SegLbl = value
        End Set
    End Property


    Public Property DrwSegArr As Boolean
        Get
            Return SegArr
        End Get
        Set(ByVal value As Boolean)
            SegArr = value
        End Set
    End Property


    Public Property DrwSegGrd As Boolean
        Get
            Return SegGrd
        End Get
        Set(ByVal value As Boolean)
            SegGrd = value
        End Set
    End Property

    Public Property DrwSegDis As Boolean
        Get
            Return SegDis
        End Get
        Set(ByVal value As Boolean)
            SegDis = value
        End Set
    End Property

    ''' <summary>
    ''' The caller's dictionary itself is stored and returned, so later edits to it take effect on
    ''' the next draw.
    ''' </summary>
    Public Property DrwSlpDic As Dictionary(Of Double, Color)
        Get
            Return SlpDic
        End Get
        Set(ByVal value As Dictionary(Of Double, Color))
            SlpDic = value
        End Set
    End Property

    Public Property DrwVtxLbl As Boolean
        Get
            Return VtxLbl
        End Get
        Set(ByVal value As Boolean)
            VtxLbl = value
        End Set
    End Property

    Public Property DrwVtxTic As Boolean
        Get
            Return VtxTic
        End Get
        Set(ByVal value As Boolean)
            VtxTic = value
        End Set
    End Property

    Public Property DrwVtxSta As Boolean
        Get
            Return VtxSta
        End Get
        Set(ByVal value As Boolean)
            VtxSta = value
        End Set
    End Property

    Public Property DrwVtxElv As Boolean
        Get
            Return VtxElv
        End Get
        Set(ByVal value As Boolean)
            VtxElv = value
        End Set
    End Property

    Public Property DrwVtxLhl As Boolean
        Get
            Return VtxLhl
        End Get
        Set(ByVal value As Boolean)
            VtxLhl = value
        End Set
    End Property

    Public Property DrwVtxOhl As Boolean
        Get
            Return VtxOhl
        End Get
        Set(ByVal value As Boolean)
            VtxOhl = value
        End Set
    End Property

    ''' <summary>
    ''' The value is compared with each segment's length in drawing units; shorter segments get no
    ''' arrow or labels.
    ''' </summary>
    Public Property PrmMinLen As Double
        Get
            Return MinLen
        End Get
        Set(ByVal value As Double)
            MinLen = value
        End Set
    End Property

#End Region

End Class


#Region "Object Snap To Grid"

''' <summary>
''' Derives from OsnapOverrule without overriding any member, so every snap request gets the base
''' behaviour.
''' </summary>
Public Class SnapOverrule

    Inherits OsnapOverrule

#Region "Override Functions"


#End Region

#Region "Client Data Variables"

#End Region

#Region "Client Data Functions"


#End Region


#Region "Geocoding Processing"


#End Region


End Class

#End Region


Module Support

#Region "Generic Support Functions"

    ''' <summary>
    ''' Estimates rather than measures the text: the width is characters × text size × 0.95 and the
    ''' height is the text size, starting at the origin. Six characters at size 2.5 give a box 14.25
    ''' by 2.5.
    ''' </summary>
    Public Function ExtentsBox(TxtSty As TextStyle, value1 As String, includeSpaces As Boolean, raw As Boolean, context As WorldDraw) As Extents2d

        Return New Extents2d(0, 0, value1.Length * TxtSty.TextSize * 0.95, TxtSty.TextSize)

    End Function

    ''' <summary>
    ''' Walks the entries in enumeration order and keeps the last one whose key is at most the
    ''' absolute slope, so keys need to be in ascending order. With 0 → green, 0.05 → yellow and
    ''' 0.10 → red, a slope of -0.07 gives yellow. A slope below every key, or an empty dictionary,
    ''' gives black.
    ''' </summary>
    Function RangeColor(ChkDIc As Dictionary(Of Double, Color), SlpVal As Double) As Color

        RangeColor = Color.Black

        For Each KVP As KeyValuePair(Of Double, Color) In ChkDIc
            If Math.Abs(SlpVal) >= KVP.Key Then
                RangeColor = KVP.Value
            End If
        Next

    End Function

#End Region

End Module
