Imports System.Globalization
Imports System.Text.RegularExpressions
Imports System.Xml.Linq
Imports Teigha.DatabaseServices
Imports Teigha.Geometry

''' <summary>
''' Coordinate systems: the table of known systems (PrjSysTbl.xml, embedded in the add-in), the
''' system assigned to the drawing, conversions between systems through ProjectX, and web-map tile
''' math. A system is named by its code ("UTM84-10N") or its EPSG number ("32610"), in any case.
''' Latitude/longitude points carry the longitude in X and the latitude in Y, in degrees.
''' </summary>
Public Module Project
    Private Const GeoCod As String = "LL84"
    Private Const TblRes As String = "TorneTix.PrjSysTbl.xml"
    Private Const MaxLat As Double = 85.0511287798066

    ''' <summary>The table's CrdSys elements, in file order; Nothing until Initialize.</summary>
    Private SysLst As List(Of XElement) = Nothing
    ''' <summary>Projected extents by code, worked out once per system.</summary>
    Private CrdCch As New Dictionary(Of String, Point3d())(StringComparer.OrdinalIgnoreCase)

    ''' <summary>
    ''' One system's details. ValRes is False (and the strings empty) for an unknown name.
    ''' GeoMin/GeoMax bound its area of use in longitude/latitude; CrdMin/CrdMax bound the same
    ''' area in the system's own coordinates. UniVal is the INSUNITS number of its coordinates
    ''' (6 metres, 2 feet, 21 US survey feet, -6 degrees).
    ''' </summary>
    Public Structure PrjDatRec
        Public AutCod As String
        Public EpsCod As String
        Public DesStr As String
        Public SysRef As String
        Public SysTyp As String
        Public UniVal As Integer
        Public GeoMin As Point3d
        Public GeoMax As Point3d
        Public CrdMin As Point3d
        Public CrdMax As Point3d
        Public ValRes As Boolean
    End Structure

    ''' <summary>
    ''' A block of web-map tiles: columns ColMin to ColMax and rows RowMin to RowMax (row 0 at the
    ''' north edge). A new window is empty. The counts follow the bounds; setting TotCnt to zero
    ''' empties the window.
    ''' </summary>
    Public Class RowColWind
        Public ColMin As Integer = 0
        Public ColMax As Integer = -1
        Public RowMin As Integer = 0
        Public RowMax As Integer = -1

        Public ReadOnly Property ColCnt As Integer
            Get
                Return Math.Max(0, ColMax - ColMin + 1)
            End Get
        End Property

        Public ReadOnly Property RowCnt As Integer
            Get
                Return Math.Max(0, RowMax - RowMin + 1)
            End Get
        End Property

        Public Property TotCnt As Long
            Get
                Return CLng(ColCnt) * RowCnt
            End Get
            Set(value As Long)
                If value <= 0 Then ColMax = ColMin - 1 : RowMax = RowMin - 1
            End Set
        End Property
    End Class

    ''' <summary>Reads the system table once; later calls do nothing.</summary>
    Public Sub Initialize()
        If SysLst IsNot Nothing Then Return
        Using TblStm As IO.Stream = Reflection.Assembly.GetExecutingAssembly.GetManifestResourceStream(TblRes)
            SysLst = XDocument.Load(TblStm).Root.Elements("CrdSys").ToList
        End Using
    End Sub

#Region "Drawing System"
    ''' <summary>
    ''' The code stored in the drawing (Xrecord MapWorks/ProjCode: "7.0" and the code, or "2.0A" and
    ''' an EPSG number), or "" when none is assigned.
    ''' </summary>
    Public Function DwgCodeGet() As String
        Dim RetCod As String = ""
        Dim CurDbs As Database = SupExtDatabase.ActDbs
        Using CurTrn As Transaction = CurDbs.TransactionManager.StartTransaction
            Using XrcBuf As ResultBuffer = SupExtDatabase.XRecordGet(CurDbs, "MapWorks", "ProjCode")
                If XrcBuf IsNot Nothing Then
                    Dim XrcArr As TypedValue() = XrcBuf.AsArray
                    If XrcArr.Length > 1 Then
                        Select Case XrcArr(0).Value.ToString
                            Case "7.0" : RetCod = XrcArr(1).Value.ToString
                            Case "2.0A" : RetCod = FindAliasFromEpsg(CInt(XrcArr(1).Value))
                        End Select
                    End If
                End If
            End Using
            CurTrn.Commit()
        End Using
        Return RetCod
    End Function

    ''' <summary>
    ''' Stores the code in the drawing (a known system by its table code, so "32610" or "utm84-10n"
    ''' is stored as "UTM84-10N"; anything else as given); True when the record was written.
    ''' </summary>
    Public Function DwgCodeSet(ByVal SysNam As String) As Boolean
        Dim RetVal As Boolean = False
        Dim SysEle As XElement = SysFind(SysNam)
        If SysEle IsNot Nothing Then SysNam = SysEle.@Code
        Dim CurDbs As Database = SupExtDatabase.ActDbs
        Using CurTrn As Transaction = CurDbs.TransactionManager.StartTransaction
            Using XrcBuf As New ResultBuffer
                XrcBuf.Add(New TypedValue(CInt(DxfCode.ExtendedDataAsciiString), "7.0"))
                XrcBuf.Add(New TypedValue(CInt(DxfCode.ExtendedDataAsciiString), SysNam))
                RetVal = Not SupExtDatabase.XRecordSet(CurDbs, "MapWorks", "ProjCode", XrcBuf).IsNull
            End Using
            CurTrn.Commit()
        End Using
        Return RetVal
    End Function

    ''' <summary>True when the drawing holds the code of a known system.</summary>
    Public Function SystemAssigned() As Boolean
        Return SysFind(DwgCodeGet()) IsNot Nothing
    End Function
#End Region

#Region "System Table"
    ''' <summary>The details of a system; "" (or Nothing) means the drawing's system.</summary>
    Public Function SystemDetails(ByVal SysNam As String) As PrjDatRec
        If String.IsNullOrEmpty(SysNam) Then SysNam = DwgCodeGet()
        Dim RetRec As New PrjDatRec With {.AutCod = "", .EpsCod = "", .DesStr = "", .SysRef = "", .SysTyp = ""}
        Dim SysEle As XElement = SysFind(SysNam)
        If SysEle IsNot Nothing Then
            RetRec.AutCod = SysEle.@Code
            RetRec.EpsCod = SysEle.@Epsg
            RetRec.DesStr = SysEle.@Desc
            RetRec.SysRef = SysEle.@Ref
            RetRec.SysTyp = SysEle.@Type
            RetRec.UniVal = CInt(SysEle.@Units)
            RetRec.GeoMin = PntParse(SysEle.@GeoMin)
            RetRec.GeoMax = PntParse(SysEle.@GeoMax)
            Dim CrdExt As Point3d() = SysExtents(SysEle)
            RetRec.CrdMin = CrdExt(0)
            RetRec.CrdMax = CrdExt(1)
            RetRec.ValRes = True
        End If
        Return RetRec
    End Function

    ''' <summary>"CODE - Description (EPSG n)", or "Undefined System" for an invalid record.</summary>
    Public Function DisplayDescription(ByVal PrjDat As PrjDatRec) As String
        If Not PrjDat.ValRes Then Return "Undefined System"
        Return PrjDat.AutCod & " - " & PrjDat.DesStr & " (EPSG " & PrjDat.EpsCod & ")"
    End Function

    ''' <summary>The proj4 definition of a system, or "".</summary>
    Public Function GetPrjString(ByVal SysNam As String) As String
        Dim SysEle As XElement = SysFind(SysNam)
        Return If(SysEle Is Nothing, "", SysEle.<Proj4>.Value.Trim)
    End Function

    ''' <summary>The WKT text of a system (as written to a .prj file), or "".</summary>
    Public Function WktInfo(ByVal SysNam As String) As String
        Dim SysEle As XElement = SysFind(SysNam)
        Return If(SysEle Is Nothing, "", SysEle.<Wkt>.Value.Trim)
    End Function

    ''' <summary>The system's table entry as an XML document, or "".</summary>
    Public Function XmlInfo(ByVal SysNam As String) As String
        Dim SysEle As XElement = SysFind(SysNam)
        If SysEle Is Nothing Then Return ""
        Return "<?xml version=""1.0"" encoding=""utf-8""?>" & vbCrLf & SysEle.ToString
    End Function

    Public Function IsProjected(ByVal SysNam As String) As Boolean
        Return SystemDetails(SysNam).SysTyp = "P"
    End Function

    ''' <summary>The code of the system with this EPSG number, or "".</summary>
    Public Function FindAliasFromEpsg(ByVal EpsCod As Integer) As String
        Dim SysEle As XElement = SysFind(EpsCod.ToString)
        Return If(SysEle Is Nothing, "", SysEle.@Code)
    End Function

    ''' <summary>The EPSG number of a system, or 0.</summary>
    Public Function FindEpsgFromAlias(ByVal SysNam As String) As Integer
        Dim SysEle As XElement = SysFind(SysNam)
        Return If(SysEle Is Nothing, 0, CInt(SysEle.@Epsg))
    End Function

    ''' <summary>The table's categories, in table order.</summary>
    Public Function Categories() As List(Of String)
        Initialize()
        Return SysLst.Select(Function(SysEle) SysEle.@Category).Distinct.ToList
    End Function

    ''' <summary>The details of every system of a category.</summary>
    Public Function Systems(ByVal CatNam As String) As List(Of PrjDatRec)
        Initialize()
        Return SysLst.Where(Function(SysEle) String.Equals(SysEle.@Category, CatNam, StringComparison.OrdinalIgnoreCase)).
                      Select(Function(SysEle) SystemDetails(SysEle.@Code)).ToList
    End Function

    ''' <summary>The category of a system, or "".</summary>
    Public Function FindCategory(ByVal SysNam As String) As String
        Dim SysEle As XElement = SysFind(SysNam)
        Return If(SysEle Is Nothing, "", SysEle.@Category)
    End Function

    ''' <summary>
    ''' The codes of the systems whose extents (CrdMin-CrdMax) enclose the point, keeping only those
    ''' in the given units (an INSUNITS number; 0 keeps all).
    ''' </summary>
    Public Function FindSystems(ByVal FndPnt As Point3d, ByVal FndUni As Integer) As List(Of String)
        Initialize()
        Dim RetLst As New List(Of String)
        For Each SysEle As XElement In SysLst
            Dim SysDat As PrjDatRec = SystemDetails(SysEle.@Code)
            If FndUni <> 0 AndAlso SysDat.UniVal <> FndUni Then Continue For
            If FndPnt.X >= SysDat.CrdMin.X AndAlso FndPnt.X <= SysDat.CrdMax.X AndAlso
               FndPnt.Y >= SysDat.CrdMin.Y AndAlso FndPnt.Y <= SysDat.CrdMax.Y Then RetLst.Add(SysDat.AutCod)
        Next
        Return RetLst
    End Function

    ''' <summary>
    ''' Shows the system picker (ComSysSelect) with IniSys preselected; returns the chosen code, or
    ''' "" when it is cancelled.
    ''' </summary>
    Public Function SelectSystem(ByVal IniSys As String) As String
        Using SysFrm As New ComSysSelect
            SysFrm.PasVal.Text = IniSys
            IntelliCAD.ApplicationServices.Application.ShowModalDialog(SysFrm)
            Return SysFrm.PasVal.Text
        End Using
    End Function

    ''' <summary>The picker by EPSG number: returns the chosen system's EPSG number, or -1.</summary>
    Public Function SelectSystem(ByVal IniSys As Integer) As Integer
        Dim SysCod As String = SelectSystem(If(IniSys > 0, FindAliasFromEpsg(IniSys), ""))
        If SysCod.Length = 0 Then Return -1
        Return FindEpsgFromAlias(SysCod)
    End Function

    ''' <summary>The .prj file beside a data file (prj.adf inside an ESRI grid folder), evaluated; or "".</summary>
    Public Function FindProjection(ByVal FilNam As String) As String
        Dim PrjFil As String = If(IO.Directory.Exists(FilNam), IO.Path.Combine(FilNam, "prj.adf"), IO.Path.ChangeExtension(FilNam, ".prj"))
        If Not IO.File.Exists(PrjFil) Then Return ""
        Return EvaluatePrjString(IO.File.ReadAllText(PrjFil))
    End Function

    ''' <summary>
    ''' The code of the system a projection text describes, or "". The text may be a code or EPSG
    ''' number, WKT (its outer EPSG authority, else its name), a GeoTIFF citation ("WGS 84 / UTM zone
    ''' 10N|..."), or ESRI keywords ("Projection UTM Zone 10 Datum NAD83").
    ''' </summary>
    Public Function EvaluatePrjString(ByVal PrjStr As String) As String
        If String.IsNullOrWhiteSpace(PrjStr) Then Return ""
        Dim PrjTxt As String = PrjStr.Trim(ControlChars.NullChar, " "c, ControlChars.Tab, ControlChars.Cr, ControlChars.Lf)
        Dim SysEle As XElement = SysFind(PrjTxt)
        If SysEle IsNot Nothing Then Return SysEle.@Code
        Dim NamStr As String
        If PrjTxt.Contains("[") Then
            Dim AutMat As Match = Regex.Match(PrjTxt, "(?:AUTHORITY|ID)\[""EPSG"",\s*""?(\d+)""?\]\s*\]\s*$", RegexOptions.IgnoreCase)
            If AutMat.Success Then
                SysEle = SysFind(AutMat.Groups(1).Value)
                If SysEle IsNot Nothing Then Return SysEle.@Code
            End If
            NamStr = Regex.Match(PrjTxt, """([^""]*)""").Groups(1).Value
        Else
            NamStr = PrjTxt.Split("|"c)(0)
        End If
        Dim NamKey As String = NamNorm(NamStr)
        If NamKey.Length > 0 Then
            For Each SysEle In SysLst
                Dim WktNam As String = Regex.Match(SysEle.<Wkt>.Value, """([^""]*)""").Groups(1).Value
                If NamKey = NamNorm(SysEle.@Name) OrElse NamKey = NamNorm(WktNam) Then Return SysEle.@Code
            Next
        End If
        ' ESRI keywords: UTM with a zone (NAD83 or WGS84 datum), or GEOGRAPHIC.
        Dim TokLst As New List(Of String)(PrjTxt.ToUpper.Split({" "c, ControlChars.Tab, ControlChars.Cr, ControlChars.Lf}, StringSplitOptions.RemoveEmptyEntries))
        Dim KeyCod As String = ""
        If TokLst.Contains("UTM") Then
            Dim ZonNum As Integer = 0
            Dim ZonTok As String = TokLst.FirstOrDefault(Function(TokStr) Integer.TryParse(TokStr, ZonNum) AndAlso ZonNum >= 1 AndAlso ZonNum <= 60)
            If ZonTok IsNot Nothing Then KeyCod = If(TokLst.Contains("NAD83"), "UTM83-" & CInt(ZonTok), "UTM84-" & CInt(ZonTok) & "N")
        ElseIf TokLst.Contains("GEOGRAPHIC") Then
            KeyCod = If(TokLst.Contains("NAD83"), "LL83", GeoCod)
        End If
        SysEle = SysFind(KeyCod)
        Return If(SysEle Is Nothing, "", SysEle.@Code)
    End Function
#End Region

#Region "Transformations"
    ''' <summary>
    ''' A point from one system to another (geographic in degrees); Z is scaled from the source's
    ''' to the target's height unit. The point comes back unchanged when either system is unknown or
    ''' both are the same.
    ''' </summary>
    Public Function TransformPoint(ByVal SrcNam As String, ByVal TarNam As String, ByVal SrcPnt As Point3d) As Point3d
        Return TransformPoints(SrcNam, TarNam, New List(Of Point3d) From {SrcPnt})(0)
    End Function

    ''' <summary>A new list of the points transformed as TransformPoint does, in the same order.</summary>
    Public Function TransformPoints(ByVal SrcNam As String, ByVal TarNam As String, ByVal SrcLst As List(Of Point3d)) As List(Of Point3d)
        Dim RetLst As New List(Of Point3d)(SrcLst)
        If RetLst.Count > 0 AndAlso NeedTransform(SrcNam, TarNam) Then
            Using PrjX As New ProjectX(SrcNam, TarNam)
                PrjX.TransformList(RetLst)
            End Using
        End If
        Return RetLst
    End Function

    ''' <summary>Extents from one system to another, rebuilt from their two transformed corners.</summary>
    Public Function TransformExtents(ByVal SrcNam As String, ByVal TarNam As String, ByVal SrcExt As Extents3d) As Extents3d
        If NeedTransform(SrcNam, TarNam) Then
            Using PrjX As New ProjectX(SrcNam, TarNam)
                PrjX.TransformExtents(SrcExt)
            End Using
        End If
        Return SrcExt
    End Function

    ''' <summary>A drawing point in longitude/latitude (LL84); Z is kept unless SclElv (then metres).</summary>
    Public Function ToLatLon(ByVal WldPnt As Point3d, Optional ByVal SclElv As Boolean = False) As Point3d
        Return ToLatLon(New List(Of Point3d) From {WldPnt}, SclElv)(0)
    End Function

    Public Function ToLatLon(ByVal WldLst As List(Of Point3d), Optional ByVal SclElv As Boolean = False) As List(Of Point3d)
        Dim RetLst As List(Of Point3d) = TransformPoints(DwgCodeGet(), GeoCod, WldLst)
        If Not SclElv Then
            For PntIdx As Integer = 0 To RetLst.Count - 1
                RetLst(PntIdx) = New Point3d(RetLst(PntIdx).X, RetLst(PntIdx).Y, WldLst(PntIdx).Z)
            Next
        End If
        Return RetLst
    End Function

    ''' <summary>
    ''' A longitude/latitude (LL84) point in the drawing's system, Z from metres to drawing units;
    ''' RndDec rounds X, Y and Z to that many decimals (-1 leaves them).
    ''' </summary>
    Public Function FromLatLon(ByVal GeoPnt As Point3d, Optional ByVal RndDec As Integer = -1) As Point3d
        Return FromLatLon(New List(Of Point3d) From {GeoPnt}, RndDec)(0)
    End Function

    Public Function FromLatLon(ByVal GeoLst As List(Of Point3d), Optional ByVal RndDec As Integer = -1) As List(Of Point3d)
        Dim RetLst As List(Of Point3d) = TransformPoints(GeoCod, DwgCodeGet(), GeoLst)
        If RndDec >= 0 Then
            For PntIdx As Integer = 0 To RetLst.Count - 1
                Dim RndPnt As Point3d = RetLst(PntIdx)
                RetLst(PntIdx) = New Point3d(Math.Round(RndPnt.X, RndDec), Math.Round(RndPnt.Y, RndDec), Math.Round(RndPnt.Z, RndDec))
            Next
        End If
        Return RetLst
    End Function

    ''' <summary>
    ''' The factor that turns heights of the source system into the target's: each system's height
    ''' unit is its linear unit, metres for a geographic system.
    ''' </summary>
    Public Function ElevationScale(ByVal SrcNam As String, ByVal TarNam As String) As Double
        Return ElvMetres(SrcNam) / ElvMetres(TarNam)
    End Function
#End Region

#Region "Web Map Tiles"
    ''' <summary>
    ''' The tiles (Web Mercator, 2^ZomLev by 2^ZomLev, row 0 at the north) covering longitude/latitude
    ''' extents at a zoom level.
    ''' </summary>
    Public Function TileWindow(ByVal GeoExt As Extents3d, ByVal ZomLev As Integer) As RowColWind
        Return New RowColWind With {
            .ColMin = TileColumn(GeoExt.MinPoint.X, ZomLev), .ColMax = TileColumn(GeoExt.MaxPoint.X, ZomLev),
            .RowMin = TileRow(GeoExt.MaxPoint.Y, ZomLev), .RowMax = TileRow(GeoExt.MinPoint.Y, ZomLev)}
    End Function

    ''' <summary>The longitude/latitude of a tile's north-west corner.</summary>
    Public Function TileCoordinates(ByVal ColIdx As Integer, ByVal RowIdx As Integer, ByVal ZomLev As Integer) As Point3d
        Dim TilNum As Double = 2 ^ ZomLev
        Dim LonVal As Double = ColIdx / TilNum * 360.0 - 180.0
        Dim LatVal As Double = Math.Atan(Math.Sinh(Math.PI * (1.0 - 2.0 * RowIdx / TilNum))) * 180.0 / Math.PI
        Return New Point3d(LonVal, LatVal, 0.0)
    End Function

    ''' <summary>The corners of a tile window in longitude/latitude: south-west, north-west, north-east, south-east.</summary>
    Public Function TileExtents(ByVal TilWin As RowColWind, ByVal ZomLev As Integer) As List(Of Point3d)
        Return New List(Of Point3d) From {
            TileCoordinates(TilWin.ColMin, TilWin.RowMax + 1, ZomLev), TileCoordinates(TilWin.ColMin, TilWin.RowMin, ZomLev),
            TileCoordinates(TilWin.ColMax + 1, TilWin.RowMin, ZomLev), TileCoordinates(TilWin.ColMax + 1, TilWin.RowMax + 1, ZomLev)}
    End Function

    ''' <summary>The corners of one tile, as the window form.</summary>
    Public Function TileExtents(ByVal RowIdx As Integer, ByVal ColIdx As Integer, ByVal ZomLev As Integer) As List(Of Point3d)
        Return TileExtents(New RowColWind With {.ColMin = ColIdx, .ColMax = ColIdx, .RowMin = RowIdx, .RowMax = RowIdx}, ZomLev)
    End Function

    Private Function TileColumn(ByVal LonVal As Double, ByVal ZomLev As Integer) As Integer
        Dim TilNum As Integer = CInt(2 ^ ZomLev)
        Return Math.Max(0, Math.Min(TilNum - 1, CInt(Math.Floor((LonVal + 180.0) / 360.0 * TilNum))))
    End Function

    Private Function TileRow(ByVal LatVal As Double, ByVal ZomLev As Integer) As Integer
        Dim TilNum As Integer = CInt(2 ^ ZomLev)
        Dim LatRad As Double = Math.Max(-MaxLat, Math.Min(MaxLat, LatVal)) * Math.PI / 180.0
        Dim RowVal As Double = (1.0 - Math.Log(Math.Tan(LatRad) + 1.0 / Math.Cos(LatRad)) / Math.PI) / 2.0 * TilNum
        Return Math.Max(0, Math.Min(TilNum - 1, CInt(Math.Floor(RowVal))))
    End Function
#End Region

#Region "Support"
    ''' <summary>The table entry of a code or EPSG number (any case), or Nothing.</summary>
    Private Function SysFind(ByVal SysNam As String) As XElement
        Initialize()
        If String.IsNullOrEmpty(SysNam) Then Return Nothing
        Dim EpsNum As Integer
        Dim IsEpsg As Boolean = Integer.TryParse(SysNam, EpsNum)
        For Each SysEle As XElement In SysLst
            If String.Equals(SysEle.@Code, SysNam, StringComparison.OrdinalIgnoreCase) Then Return SysEle
            If IsEpsg AndAlso SysEle.@Epsg = EpsNum.ToString Then Return SysEle
        Next
        Return Nothing
    End Function

    ''' <summary>True when both systems are known and are not the same one.</summary>
    Private Function NeedTransform(ByVal SrcNam As String, ByVal TarNam As String) As Boolean
        Dim SrcEle As XElement = SysFind(SrcNam)
        Dim TarEle As XElement = SysFind(TarNam)
        Return SrcEle IsNot Nothing AndAlso TarEle IsNot Nothing AndAlso SrcEle IsNot TarEle
    End Function

    ''' <summary>
    ''' The system's area of use in its own coordinates: the box around its longitude/latitude
    ''' bounds, sampled along their four edges. A geographic system's are the bounds themselves.
    ''' </summary>
    Private Function SysExtents(ByVal SysEle As XElement) As Point3d()
        Dim RetExt As Point3d() = Nothing
        If CrdCch.TryGetValue(SysEle.@Code, RetExt) Then Return RetExt
        Dim GeoMin As Point3d = PntParse(SysEle.@GeoMin)
        Dim GeoMax As Point3d = PntParse(SysEle.@GeoMax)
        If SysEle.@Type = "G" Then
            RetExt = {GeoMin, GeoMax}
        Else
            Const StpCnt As Integer = 8
            Dim PntX As New List(Of Double)
            Dim PntY As New List(Of Double)
            For StpIdx As Integer = 0 To StpCnt
                Dim LonVal As Double = GeoMin.X + (GeoMax.X - GeoMin.X) * StpIdx / StpCnt
                Dim LatVal As Double = GeoMin.Y + (GeoMax.Y - GeoMin.Y) * StpIdx / StpCnt
                PntX.AddRange({LonVal, LonVal, GeoMin.X, GeoMax.X})
                PntY.AddRange({GeoMin.Y, GeoMax.Y, LatVal, LatVal})
            Next
            Dim ArrX As Double() = PntX.Select(Function(DegVal) DegVal * Proj4CSharp.Proj4CSharp.DEG_TO_RAD).ToArray
            Dim ArrY As Double() = PntY.Select(Function(DegVal) DegVal * Proj4CSharp.Proj4CSharp.DEG_TO_RAD).ToArray
            Dim GeoPrj As Proj4CSharp.IProjection = Proj4CSharp.Proj4CSharp.ProjectionFactory(GetPrjString(GeoCod))
            GeoPrj.Transform(Proj4CSharp.Proj4CSharp.ProjectionFactory(GetPrjString(SysEle.@Code)), ArrX.Length, 1, ArrX, ArrY, Nothing)
            Dim FinIdx As List(Of Integer) = Enumerable.Range(0, ArrX.Length).Where(Function(PntIdx) Not Double.IsInfinity(ArrX(PntIdx))).ToList
            If FinIdx.Count = 0 Then
                RetExt = {Point3d.Origin, Point3d.Origin}
            Else
                RetExt = {New Point3d(FinIdx.Min(Function(PntIdx) ArrX(PntIdx)), FinIdx.Min(Function(PntIdx) ArrY(PntIdx)), 0.0),
                          New Point3d(FinIdx.Max(Function(PntIdx) ArrX(PntIdx)), FinIdx.Max(Function(PntIdx) ArrY(PntIdx)), 0.0)}
            End If
        End If
        CrdCch(SysEle.@Code) = RetExt
        Return RetExt
    End Function

    ''' <summary>Metres per height unit of a system: its linear unit, metres when geographic or unknown.</summary>
    Private Function ElvMetres(ByVal SysNam As String) As Double
        Dim SysEle As XElement = SysFind(SysNam)
        If SysEle Is Nothing OrElse SysEle.@Type = "G" Then Return 1.0
        Select Case CInt(SysEle.@Units)
            Case 1 : Return 0.0254
            Case 2 : Return 0.3048
            Case 21 : Return 1200.0 / 3937.0
            Case Else : Return 1.0
        End Select
    End Function

    ''' <summary>"x,y" (invariant culture) as a point at Z 0.</summary>
    Private Function PntParse(ByVal PntStr As String) As Point3d
        Dim ValArr As String() = PntStr.Split(","c)
        Return New Point3d(Double.Parse(ValArr(0), CultureInfo.InvariantCulture), Double.Parse(ValArr(1), CultureInfo.InvariantCulture), 0.0)
    End Function

    ''' <summary>Letters and digits only, upper case: "WGS 84 / UTM zone 10N" gives "WGS84UTMZONE10N".</summary>
    Private Function NamNorm(ByVal NamStr As String) As String
        Return Regex.Replace(If(NamStr, "").ToUpperInvariant, "[^A-Z0-9]", "")
    End Function
#End Region
End Module

Namespace HelpSupport
    ''' <summary>The name MapPublish.Handlers.vb imports as Project; it hands on to TorneTix.Project.</summary>
    Public Module Project
        Public Function DwgCodeGet() As String
            Return Global.TorneTix.Project.DwgCodeGet()
        End Function
    End Module
End Namespace
