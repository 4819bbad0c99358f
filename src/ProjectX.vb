' Converts points, extents and drawing entities from one named coordinate system to another using
' Proj4CSharp projections. The constructor must run first: it looks up both systems and stores
' their details, both projections, a unit scale and an elevation scale, and every other method
' reads these. TransformList is the main path, and the point, extents and entity methods wrap
' their coordinates in a list and pass it through it. Only X and Y are projected; Z is multiplied
' by the elevation scale.
Imports DotNetSupp
Imports Teigha.DatabaseServices
Imports Teigha.Geometry

Public Class ProjectX : Implements IDisposable
    Private _TruPrj As Boolean = True
    Private _Disposed As Boolean = False
    Private SrcDet As Project.PrjDatRec = Nothing
    Private TarDet As Project.PrjDatRec = Nothing
    Private SrcCRS As Proj4CSharp.IProjection = Nothing
    Private TarCRS As Proj4CSharp.IProjection = Nothing
    Private ElvScl As Double = 1
    Private AvgScl As Double = 1

    ''' <summary>
    ''' Dropping the projection references happens once; later calls only set _Disposed again.
    ''' </summary>
    Protected Overridable Overloads Sub Dispose(ByVal Disposing As Boolean)
        If _Disposed = False Then
            If Disposing Then
                SrcCRS = Nothing
                TarCRS = Nothing
            End If
        End If
        _Disposed = True
    End Sub

    ''' <summary>
    ''' Details, projections and scales are set only when both names resolve to valid projection
    ''' strings, so the other methods depend on both names being valid.
    ''' </summary>
    Public Sub New(ByVal SrcNam As String, ByVal TarNam As String)
        Project.Initialize()
        Dim SrcSys As String = Project.GetPrjString(SrcNam)
        Dim TarSys As String = Project.GetPrjString(TarNam)
        If GenStrings.IsValid(SrcSys) = True AndAlso GenStrings.IsValid(TarSys) = True Then
            SrcDet = Project.SystemDetails(SrcNam)
            TarDet = Project.SystemDetails(TarNam)
            SrcCRS = Proj4CSharp.Proj4CSharp.ProjectionFactory(SrcSys)
            TarCRS = Proj4CSharp.Proj4CSharp.ProjectionFactory(TarSys)
            ' AvgScl is passed to SetPoints in TransformObjects, while ElvScl multiplies every Z
            ' value.
            AvgScl = SupExtUnits.UnitScale(SrcDet.UniVal, TarDet.UniVal)
            ElvScl = Project.ElevationScale(SrcNam, TarNam)
            _TruPrj = True
        End If
    End Sub

    Public Function ToLatLon(ByVal WldPnt As Point3d) As Point3d
        Dim RetPnt As Point3d = WldPnt
        ' If both systems share an authority code, the point is returned unchanged, with no
        ' projection and no elevation scaling.
        If SrcDet.AutCod.Equals(TarDet.AutCod) = False Then
            Dim PntX() As Double = {WldPnt.X}
            Dim PntY() As Double = {WldPnt.Y}
            Dim PntZ(0) As Double
            SrcCRS.Transform(TarCRS, 1, 1, PntX, PntY, PntZ)
            ' The output is always converted from radians to degrees here, whereas TransformList
            ' and TransformXYZ do this only when TarCRS.IsLatLong is true.
            PntX(0) *= Proj4CSharp.Proj4CSharp.RAD_TO_DEG
            PntY(0) *= Proj4CSharp.Proj4CSharp.RAD_TO_DEG
            PntZ(0) = WldPnt.Z * ElvScl
            RetPnt = New Point3d(PntX(0), PntY(0), PntZ(0))
        End If
        Return RetPnt
    End Function

    Public Function ToLatLon(ByVal WldPts As List(Of Point3d)) As List(Of Point3d)
        Dim RetPts As New List(Of Point3d)
        ' The same authority-code shortcut applies, and in that case a new list holding the same
        ' points is returned.
        If SrcDet.AutCod.Equals(TarDet.AutCod) = False Then
            Dim PntX(WldPts.Count - 1) As Double
            Dim PntY(WldPts.Count - 1) As Double
            Dim PntZ(WldPts.Count - 1) As Double
            For X As Integer = 0 To WldPts.Count - 1
                PntX(X) = WldPts(X).X
                PntY(X) = WldPts(X).Y
            Next
            ' All points go through one Transform call. An empty input gives zero-length arrays
            ' and an empty result.
            SrcCRS.Transform(TarCRS, WldPts.Count, 1, PntX, PntY, PntZ)
            For X As Integer = 0 To WldPts.Count - 1
                PntX(X) *= Proj4CSharp.Proj4CSharp.RAD_TO_DEG
                PntY(X) *= Proj4CSharp.Proj4CSharp.RAD_TO_DEG
                PntZ(X) = WldPts(X).Z * ElvScl
                RetPts.Add(New Point3d(PntX(X), PntY(X), PntZ(X)))
            Next
        Else
            RetPts = New List(Of Point3d)(WldPts.ToArray)
        End If
        Return RetPts
    End Function

    Public Sub TransformList(ByRef PntLst As List(Of Point3d))
        Dim PntX(PntLst.Count - 1) As Double
        Dim PntY(PntLst.Count - 1) As Double
        Dim PntZ(PntLst.Count - 1) As Double
        For X As Integer = 0 To PntLst.Count - 1
            ' Geographic source values are taken as degrees and turned into radians before
            ' Transform; for example, 90 becomes about 1.5708.
            PntX(X) = IIf(SrcCRS.IsLatLong = True, PntLst(X).X * Proj4CSharp.Proj4CSharp.DEG_TO_RAD, PntLst(X).X)
            PntY(X) = IIf(SrcCRS.IsLatLong = True, PntLst(X).Y * Proj4CSharp.Proj4CSharp.DEG_TO_RAD, PntLst(X).Y)
        Next
        SrcCRS.Transform(TarCRS, PntLst.Count, 1, PntX, PntY, PntZ)
        If TarCRS.IsLatLong = True Then
            For X As Integer = 0 To PntLst.Count - 1
                PntX(X) *= Proj4CSharp.Proj4CSharp.RAD_TO_DEG
                PntY(X) *= Proj4CSharp.Proj4CSharp.RAD_TO_DEG
            Next
        End If
        ' Elements are replaced inside the caller's list object, and each Z is the original times
        ' ElvScl, so a Z of 10 with ElvScl 2 becomes 20.
        For X As Integer = 0 To PntLst.Count - 1
            PntLst(X) = New Point3d(PntX(X), PntY(X), PntLst(X).Z * ElvScl)
        Next
    End Sub

    Public Sub TransformExtents(ByRef PrjExt As Teigha.DatabaseServices.Extents3d)
        ' Invalid extents are left as they are. Only the two corners are projected, so the new box
        ' spans those transformed corners, not the whole projected rectangle.
        If SupExtExtents3d.IsValid(PrjExt) = True Then
            Dim Pnts As New List(Of Point3d)
            Pnts.Add(PrjExt.MinPoint)
            Pnts.Add(PrjExt.MaxPoint)
            TransformList(Pnts)
            PrjExt = New Teigha.DatabaseServices.Extents3d
            PrjExt.AddPoint(Pnts(0))
            PrjExt.AddPoint(Pnts(1))
        End If
    End Sub

    Public Function TransformObjects(ByVal OidLst As List(Of ObjectId)) As List(Of ObjectId)
        Dim RetOid As New List(Of ObjectId)
        For Each Oid As ObjectId In OidLst
            ' Each entity is opened for write and disposed at the end of the iteration. Entities
            ' with no points are skipped, and only ids whose points SetPoints wrote back are
            ' returned.
            Using Obj As Entity = Oid.GetObject(OpenMode.ForWrite, False, True)
                Dim Pnts As List(Of Point3d) = SupExtTransform.GetPoints(Obj.ObjectId)
                If Pnts.Count > 0 Then
                    TransformList(Pnts)
                    If SupExtTransform.SetPoints(Obj.ObjectId, Pnts, AvgScl) = True Then
                        RetOid.Add(Oid)
                    End If
                End If
            End Using
        Next
        Return RetOid
    End Function

    ''' <summary>
    ''' The point is updated through a one-element list so it follows exactly the same conversions
    ''' as TransformList.
    ''' </summary>
    Public Sub TransformPoint(ByRef TrnPnt As Point3d)
        Dim Pnts As New List(Of Point3d)
        Pnts.Add(TrnPnt)
        TransformList(Pnts)
        TrnPnt = Pnts(0)
    End Sub

    Public Sub TransformXYZ(ByRef HorVal As Double, ByRef VerVal As Double, ByRef ElvVal As Double)
        Dim PntX() As Double = {HorVal}
        Dim PntY() As Double = {VerVal}
        Dim PntZ(0) As Double
        PntX(0) = IIf(SrcCRS.IsLatLong = True, PntX(0) * Proj4CSharp.Proj4CSharp.DEG_TO_RAD, PntX(0))
        PntY(0) = IIf(SrcCRS.IsLatLong = True, PntY(0) * Proj4CSharp.Proj4CSharp.DEG_TO_RAD, PntY(0))
        SrcCRS.Transform(TarCRS, 1, 1, PntX, PntY, PntZ)
        ' A geographic target gives radians, returned in degrees as TransformList does.
        HorVal = IIf(TarCRS.IsLatLong = True, PntX(0) * Proj4CSharp.Proj4CSharp.RAD_TO_DEG, PntX(0))
        VerVal = IIf(TarCRS.IsLatLong = True, PntY(0) * Proj4CSharp.Proj4CSharp.RAD_TO_DEG, PntY(0))
        ' Elevation is scaled only; its input value plays no part in the projection.
        ElvVal = ElvVal * ElvScl
    End Sub

    ''' <summary>
    ''' This stays 1 when the constructor could not resolve both systems.
    ''' </summary>
    Public Function UnitScale() As Double
        Return AvgScl
    End Function

    ''' <summary>
    ''' SuppressFinalize is called after cleanup because no finalizer work remains.
    ''' </summary>
    Public Overloads Sub Dispose() Implements IDisposable.Dispose
        Dispose(True)
        GC.SuppressFinalize(Me)
    End Sub
End Class
