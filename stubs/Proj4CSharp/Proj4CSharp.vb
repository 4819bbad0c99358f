' Replacement for Proj4CSharp (not the real library): reads a proj4 definition string and hands
' the projection and datum math on to ProjNET.
Imports System.Globalization
Imports ProjNet.CoordinateSystems
Imports ProjNet.CoordinateSystems.Transformations

Namespace Proj4CSharp

  ''' <summary>A coordinate system made from a proj4 definition.</summary>
  Public Interface IProjection
    ''' <summary>True for +proj=longlat (and latlong, lonlat, latlon).</summary>
    ReadOnly Property IsLatLong As Boolean
    ''' <summary>
    ''' Transforms point_count points from this system to dst in place. Point i is at index
    ''' i * point_offset of x, y and z (z may be Nothing). Geographic coordinates are longitude
    ''' (x) and latitude (y) in radians; projected ones are in the system's units. Returns 0, or
    ''' -14 when a point could not be transformed (its values become infinity).
    ''' </summary>
    Function Transform(ByVal dst As IProjection, ByVal point_count As Long, ByVal point_offset As Integer,
                       ByVal x As Double(), ByVal y As Double(), ByVal z As Double()) As Integer
  End Interface

  ''' <summary>The factory and the angle conversion constants.</summary>
  Public NotInheritable Class Proj4CSharp
    Public Const RAD_TO_DEG As Double = 180.0 / Math.PI
    Public Const DEG_TO_RAD As Double = Math.PI / 180.0

    Private Sub New()
    End Sub

    ''' <summary>
    ''' Reads a proj4 definition such as "+proj=utm +zone=17 +datum=NAD83 +units=m". Throws
    ''' ArgumentException for a projection, ellipsoid, datum or unit it does not know.
    ''' </summary>
    Public Shared Function ProjectionFactory(ByVal definition As String) As IProjection
      Return New Proj4Projection(definition)
    End Function
  End Class

  Friend Class Proj4Projection
    Implements IProjection

    Private ReadOnly _CrdSys As CoordinateSystem
    Private ReadOnly _GeoSys As GeographicCoordinateSystem   'the datum's longitude and latitude
    Private ReadOnly _HasShf As Boolean                      'a non-zero +towgs84 (or datum's)
    Private ReadOnly _IsGeo As Boolean
    Private ReadOnly _TrnDic As New Dictionary(Of Proj4Projection, List(Of MathTransform))

    ''' <summary>Ellipsoids by proj4 name: semi-major axis and inverse flattening (0 = sphere).</summary>
    Private Shared ReadOnly EllDic As New Dictionary(Of String, Double())(StringComparer.OrdinalIgnoreCase) From {
      {"WGS84", {6378137.0, 298.257223563}}, {"GRS80", {6378137.0, 298.257222101}},
      {"WGS72", {6378135.0, 298.26}}, {"WGS66", {6378145.0, 298.25}},
      {"clrk66", {6378206.4, 294.978698213898}}, {"clrk80", {6378249.145, 293.4663}},
      {"clrk80ign", {6378249.2, 293.466021293627}}, {"intl", {6378388.0, 297.0}},
      {"bessel", {6377397.155, 299.1528128}}, {"bess_nam", {6377483.865, 299.1528128}},
      {"airy", {6377563.396, 299.3249646}}, {"mod_airy", {6377340.189, 299.3249646}},
      {"krass", {6378245.0, 298.3}}, {"aust_SA", {6378160.0, 298.25}},
      {"GRS67", {6378160.0, 298.247167427}}, {"evrst30", {6377276.345, 300.8017}},
      {"helmert", {6378200.0, 298.3}}, {"hough", {6378270.0, 297.0}},
      {"fschr60", {6378166.0, 298.3}}, {"andrae", {6377104.43, 300.0}},
      {"sphere", {6370997.0, 0.0}}}

    ''' <summary>Datums by proj4 name: ellipsoid and +towgs84 values ("" where proj4 uses a grid shift).</summary>
    Private Shared ReadOnly DatDic As New Dictionary(Of String, String())(StringComparer.OrdinalIgnoreCase) From {
      {"WGS84", {"WGS84", "0,0,0"}}, {"NAD83", {"GRS80", "0,0,0"}}, {"NAD27", {"clrk66", ""}},
      {"GGRS87", {"GRS80", "-199.87,74.79,246.62"}},
      {"potsdam", {"bessel", "598.1,73.7,418.2,0.202,0.045,-2.455,6.7"}},
      {"carthage", {"clrk80ign", "-263.0,6.0,431.0"}},
      {"hermannskogel", {"bessel", "577.326,90.129,463.919,5.137,1.474,5.297,2.4232"}},
      {"ire65", {"mod_airy", "482.530,-130.596,564.557,-1.042,-0.214,-0.631,8.15"}},
      {"nzgd49", {"intl", "59.47,-5.04,187.44,0.47,-0.1,1.024,-4.5993"}},
      {"OSGB36", {"airy", "446.448,-125.157,542.060,0.1502,0.2470,0.8421,-20.4894"}}}

    ''' <summary>Linear units by proj4 name, in metres.</summary>
    Private Shared ReadOnly UniDic As New Dictionary(Of String, Double)(StringComparer.OrdinalIgnoreCase) From {
      {"m", 1.0}, {"km", 1000.0}, {"dm", 0.1}, {"cm", 0.01}, {"mm", 0.001}, {"kmi", 1852.0},
      {"in", 0.0254}, {"ft", 0.3048}, {"yd", 0.9144}, {"mi", 1609.344}, {"fath", 1.8288},
      {"ch", 20.1168}, {"link", 0.201168}, {"us-in", 1.0 / 39.37}, {"us-ft", 1200.0 / 3937.0},
      {"us-yd", 3600.0 / 3937.0}, {"us-ch", 79200.0 / 3937.0}, {"us-mi", 6336000.0 / 3937.0},
      {"ind-yd", 0.91439523}, {"ind-ft", 0.30479841}, {"ind-ch", 20.11669506}}

    Friend Sub New(ByVal Def As String)
      ' Keys are matched here without regard to case, and so are the ellipsoid, datum and unit
      ' names in the tables. Proj4 treats parameter and ellipsoid names as case-sensitive.
      Dim ParDic As New Dictionary(Of String, String)(StringComparer.OrdinalIgnoreCase)
      For Each TokStr As String In Def.Split({" "c, ControlChars.Tab, ControlChars.Cr, ControlChars.Lf}, StringSplitOptions.RemoveEmptyEntries)
        TokStr = TokStr.TrimStart("+"c)
        Dim EqlPos As Integer = TokStr.IndexOf("="c)
        If EqlPos < 0 Then
          ParDic(TokStr) = ""
        Else
          ParDic(TokStr.Substring(0, EqlPos)) = TokStr.Substring(EqlPos + 1)
        End If
      Next
      If Not ParDic.ContainsKey("proj") Then Throw New ArgumentException("proj4 definition without +proj: '" & Def & "'")
      Dim PrjNam As String = ParDic("proj").ToLowerInvariant()
      Dim GeoSys As GeographicCoordinateSystem = MakeGeographic(ParDic)
      _GeoSys = GeoSys
      Dim TowObj As Wgs84ConversionInfo = GeoSys.HorizontalDatum.Wgs84Parameters
      _HasShf = TowObj IsNot Nothing AndAlso Not TowObj.HasZeroValuesOnly
      Select Case PrjNam
        Case "longlat", "latlong", "lonlat", "latlon"
          _IsGeo = True
          _CrdSys = GeoSys
          Return
      End Select
      ' Linear unit: +to_meter, else +units, else metres. +x_0 and +y_0 are always metres in
      ' proj4, while ProjNET takes false easting and northing in the system's unit.
      Dim ToMet As Double = 1.0
      If ParDic.ContainsKey("to_meter") Then
        ToMet = ParseNum(ParDic("to_meter"))
      ElseIf ParDic.ContainsKey("units") Then
        If Not UniDic.TryGetValue(ParDic("units"), ToMet) Then Throw New ArgumentException("unknown proj4 unit +units=" & ParDic("units"))
      End If
      Dim PrmLst As New List(Of ProjectionParameter)
      Dim AddPrm = Sub(PrmNam As String, PrmVal As Double) PrmLst.Add(New ProjectionParameter(PrmNam, PrmVal))
      Dim GetNum = Function(KeyNam As String, DefVal As Double) If(ParDic.ContainsKey(KeyNam), ParseNum(ParDic(KeyNam)), DefVal)
      Dim SclFac As Double = GetNum("k_0", GetNum("k", 1.0))
      Dim FlsEas As Double = GetNum("x_0", 0.0) / ToMet
      Dim FlsNor As Double = GetNum("y_0", 0.0) / ToMet
      Dim ClsNam As String
      Select Case PrjNam
        Case "utm"
          ' This stub throws when +zone is missing. Proj4 instead derives the UTM zone from
          ' +lon_0, picking the zone whose central meridian is nearest.
          If Not ParDic.ContainsKey("zone") Then Throw New ArgumentException("+proj=utm needs +zone")
          ClsNam = "transverse_mercator"
          AddPrm("latitude_of_origin", 0.0)
          AddPrm("central_meridian", CInt(ParseNum(ParDic("zone"))) * 6 - 183)
          AddPrm("scale_factor", 0.9996)
          FlsEas = 500000.0 / ToMet
          FlsNor = If(ParDic.ContainsKey("south"), 10000000.0 / ToMet, 0.0)
        Case "tmerc"
          ClsNam = "transverse_mercator"
          AddPrm("latitude_of_origin", GetNum("lat_0", 0.0))
          AddPrm("central_meridian", GetNum("lon_0", 0.0))
          AddPrm("scale_factor", SclFac)
        Case "merc"
          AddPrm("latitude_of_origin", 0.0)
          AddPrm("central_meridian", GetNum("lon_0", 0.0))
          If ParDic.ContainsKey("lat_ts") Then
            ClsNam = "mercator_2sp"
            AddPrm("standard_parallel_1", GetNum("lat_ts", 0.0))
          Else
            ClsNam = "mercator_1sp"
            AddPrm("scale_factor", SclFac)
          End If
        Case "lcc"
          ClsNam = "lambert_conformal_conic_2sp"
          AddPrm("latitude_of_origin", GetNum("lat_0", GetNum("lat_1", 0.0)))
          AddPrm("central_meridian", GetNum("lon_0", 0.0))
          AddPrm("standard_parallel_1", GetNum("lat_1", 0.0))
          AddPrm("standard_parallel_2", GetNum("lat_2", GetNum("lat_1", 0.0)))
        Case "aea"
          ClsNam = "albers_conic_equal_area"
          AddPrm("latitude_of_center", GetNum("lat_0", 0.0))
          AddPrm("longitude_of_center", GetNum("lon_0", 0.0))
          AddPrm("standard_parallel_1", GetNum("lat_1", 0.0))
          AddPrm("standard_parallel_2", GetNum("lat_2", GetNum("lat_1", 0.0)))
        Case "laea"
          ClsNam = "lambert_azimuthal_equal_area"
          AddPrm("latitude_of_center", GetNum("lat_0", 0.0))
          AddPrm("longitude_of_center", GetNum("lon_0", 0.0))
        Case "sterea"
          ClsNam = "oblique_stereographic"
          AddPrm("latitude_of_origin", GetNum("lat_0", 0.0))
          AddPrm("central_meridian", GetNum("lon_0", 0.0))
          AddPrm("scale_factor", SclFac)
        Case "cass"
          ClsNam = "cassini_soldner"
          AddPrm("latitude_of_origin", GetNum("lat_0", 0.0))
          AddPrm("central_meridian", GetNum("lon_0", 0.0))
        Case "poly"
          ClsNam = "polyconic"
          AddPrm("latitude_of_origin", GetNum("lat_0", 0.0))
          AddPrm("central_meridian", GetNum("lon_0", 0.0))
        Case Else
          Throw New ArgumentException("proj4 projection +proj=" & PrjNam & " is not supported by this replacement")
      End Select
      AddPrm("false_easting", FlsEas)
      AddPrm("false_northing", FlsNor)
      Dim FacObj As New CoordinateSystemFactory
      Dim PrjObj As ProjNet.CoordinateSystems.IProjection = FacObj.CreateProjection(PrjNam, ClsNam, PrmLst)
      Dim UniObj As New LinearUnit(ToMet, "unit", "", 0, "", "", "")
      _CrdSys = FacObj.CreateProjectedCoordinateSystem(Def, GeoSys, PrjObj, UniObj,
                  New AxisInfo("East", AxisOrientationEnum.East), New AxisInfo("North", AxisOrientationEnum.North))
    End Sub

    ''' <summary>The geographic system (degrees, Greenwich) of the definition's datum or ellipsoid.</summary>
    Private Shared Function MakeGeographic(ByVal ParDic As Dictionary(Of String, String)) As GeographicCoordinateSystem
      Dim EllNam As String = "WGS84"
      Dim TowStr As String = ""
      If ParDic.ContainsKey("datum") Then
        Dim DatArr As String() = Nothing
        If Not DatDic.TryGetValue(ParDic("datum"), DatArr) Then Throw New ArgumentException("unknown proj4 datum +datum=" & ParDic("datum"))
        EllNam = DatArr(0) : TowStr = DatArr(1)
      End If
      If ParDic.ContainsKey("ellps") Then EllNam = ParDic("ellps")
      If ParDic.ContainsKey("towgs84") Then TowStr = ParDic("towgs84")
      Dim EllArr As Double() = Nothing
      If Not EllDic.TryGetValue(EllNam, EllArr) Then Throw New ArgumentException("unknown proj4 ellipsoid +ellps=" & EllNam)
      Dim SemMaj As Double = EllArr(0), InvFla As Double = EllArr(1)
      ' Explicit axes override the named ellipsoid: +R (sphere), +a with +b or +rf.
      If ParDic.ContainsKey("R") Then
        SemMaj = ParseNum(ParDic("R")) : InvFla = 0.0
      ElseIf ParDic.ContainsKey("a") Then
        SemMaj = ParseNum(ParDic("a"))
        If ParDic.ContainsKey("rf") Then
          InvFla = ParseNum(ParDic("rf"))
        ElseIf ParDic.ContainsKey("b") Then
          Dim SemMin As Double = ParseNum(ParDic("b"))
          InvFla = If(SemMin = SemMaj, 0.0, SemMaj / (SemMaj - SemMin))
        End If
      End If
      Dim FacObj As New CoordinateSystemFactory
      Dim EllObj As Ellipsoid
      If InvFla = 0.0 Then
        EllObj = FacObj.CreateEllipsoid(EllNam, SemMaj, SemMaj, LinearUnit.Metre)
      Else
        EllObj = FacObj.CreateFlattenedSphere(EllNam, SemMaj, InvFla, LinearUnit.Metre)
      End If
      ' +towgs84: 3 shifts (m), or 7 with rotations (arc-seconds) and scale (ppm).
      Dim TowObj As Wgs84ConversionInfo = Nothing
      If TowStr.Length > 0 Then
        Dim ValArr As Double() = TowStr.Split(","c).Select(Function(ValStr) ParseNum(ValStr)).ToArray()
        ReDim Preserve ValArr(6)
        TowObj = New Wgs84ConversionInfo(ValArr(0), ValArr(1), ValArr(2), ValArr(3), ValArr(4), ValArr(5), ValArr(6))
      End If
      Dim DatObj As HorizontalDatum = FacObj.CreateHorizontalDatum(EllNam, DatumType.HD_Geocentric, EllObj, TowObj)
      ' The prime meridian is always Greenwich here, so any +pm in the definition is ignored.
      ' Proj4 honours +pm and offsets longitudes by it.
      Return FacObj.CreateGeographicCoordinateSystem("longlat", AngularUnit.Degrees, DatObj, PrimeMeridian.Greenwich,
               New AxisInfo("Lon", AxisOrientationEnum.East), New AxisInfo("Lat", AxisOrientationEnum.North))
    End Function

    ''' <summary>A proj4 number: decimal, or a fraction such as 1/3 (used by +to_meter).</summary>
    Private Shared Function ParseNum(ByVal NumStr As String) As Double
      Dim DivPos As Integer = NumStr.IndexOf("/"c)
      If DivPos > 0 Then Return ParseNum(NumStr.Substring(0, DivPos)) / ParseNum(NumStr.Substring(DivPos + 1))
      ' Values are read only as plain decimals or fractions. Proj4 also accepts
      ' degree-minute-second angles such as 10d30'N, which make Double.Parse throw a
      ' FormatException here.
      Return Double.Parse(NumStr, NumberStyles.Float, CultureInfo.InvariantCulture)
    End Function

    Public ReadOnly Property IsLatLong As Boolean Implements IProjection.IsLatLong
      Get
        Return _IsGeo
      End Get
    End Property

    Public Function Transform(ByVal dst As IProjection, ByVal point_count As Long, ByVal point_offset As Integer,
                              ByVal x As Double(), ByVal y As Double(), ByVal z As Double()) As Integer Implements IProjection.Transform
      Dim DstPrj As Proj4Projection = DirectCast(dst, Proj4Projection)
      Dim TrnLst As List(Of MathTransform) = Nothing
      If Not _TrnDic.TryGetValue(DstPrj, TrnLst) Then
        ' Inverse projection to this datum's longitude and latitude, the datum shift, then the
        ' target's projection. As in proj4, there is no shift unless both sides have +towgs84
        ' values and one of them is not zero (then ProjNET shifts through geocentric space).
        Dim FacObj As New CoordinateTransformationFactory
        TrnLst = New List(Of MathTransform)
        If Not _IsGeo Then TrnLst.Add(FacObj.CreateFromCoordinateSystems(_CrdSys, _GeoSys).MathTransform)
        If (_HasShf OrElse DstPrj._HasShf) AndAlso _GeoSys.HorizontalDatum.Wgs84Parameters IsNot Nothing AndAlso
           DstPrj._GeoSys.HorizontalDatum.Wgs84Parameters IsNot Nothing Then
          TrnLst.Add(FacObj.CreateFromCoordinateSystems(_GeoSys, DstPrj._GeoSys).MathTransform)
        End If
        If Not DstPrj._IsGeo Then TrnLst.Add(FacObj.CreateFromCoordinateSystems(DstPrj._GeoSys, DstPrj._CrdSys).MathTransform)
        _TrnDic(DstPrj) = TrnLst
      End If
      Dim ErrCod As Integer = 0
      For PntIdx As Long = 0 To point_count - 1
        Dim ArrIdx As Long = PntIdx * point_offset
        Dim InpArr As Double() = {x(ArrIdx), y(ArrIdx), If(z Is Nothing, 0.0, z(ArrIdx))}
        If _IsGeo Then
          InpArr(0) *= Proj4CSharp.RAD_TO_DEG : InpArr(1) *= Proj4CSharp.RAD_TO_DEG
        End If
        Dim OutArr As Double() = InpArr
        Try
          For Each MthTrn As MathTransform In TrnLst
            OutArr = MthTrn.Transform(OutArr)
          Next
        Catch Ex As Exception
          x(ArrIdx) = Double.PositiveInfinity : y(ArrIdx) = Double.PositiveInfinity
          ErrCod = -14
          Continue For
        End Try
        If DstPrj._IsGeo Then
          OutArr(0) *= Proj4CSharp.DEG_TO_RAD : OutArr(1) *= Proj4CSharp.DEG_TO_RAD
        End If
        x(ArrIdx) = OutArr(0) : y(ArrIdx) = OutArr(1)
        If z IsNot Nothing AndAlso OutArr.Length > 2 Then z(ArrIdx) = OutArr(2)
      Next
      Return ErrCod
    End Function
  End Class

End Namespace
