' Gets ground elevations for geographic points and turns text templates into survey labels.
' ComWebElev is built with a provider and an optional key. It answers point queries by building a
' Bing, Google or USGS request, sending it through WebProcess and reading the elevation tags from
' the reply. It can also download and cache elevation tile images and decode each pixel into a 3D
' point, with an optional mesh index kept in shared state that MeshData exposes. MapCommon fills
' [code,digits] placeholders in label templates from curve, line or slope geometry. It also lays a
' string out character by character along an arc as separate DBText entities.
Imports DotNetSupp
Imports Teigha.DatabaseServices
Imports Teigha.Geometry
Imports System.Xml
Imports System.IO
Imports System.Net
Imports System.Drawing

''' <summary>
''' Wraps several elevation services behind one interface chosen at construction. Every failure ends
''' in a sentinel value or an empty result rather than an exception.
''' </summary>
Public Class ComWebElev
    'Converted Web Service
    '---------------------

    Enum WebProvider
        None = 0
        Bing = 1
        Google = 2
        USGS = 3
    End Enum

    ''' <summary>
    ''' Bing queries are skipped entirely when this is empty; Google appends it only when present;
    ''' USGS ignores it.
    ''' </summary>
    Property ApiKey As String = String.Empty

    ''' <summary>
    ''' Holds the provider passed to the constructor as an Integer and is compared against
    ''' WebProvider members in each Select Case.
    ''' </summary>
    Private PriIdv As Integer
    ''' <summary>
    ''' When True, TilePoints also builds BldLst from the points it returns; the Index property
    ''' reads and writes this flag.
    ''' </summary>
    Private BldInd As Boolean = False
    ''' <summary>
    ''' Replaced by TilePoints only when BldInd is set, otherwise it keeps its previous contents;
    ''' MeshData hands out this same list.
    ''' </summary>
    Private BldLst As New List(Of Integer)

    ''' <summary>
    ''' Returns Double.MinValue when no provider matches, Bing has no key, the request fails or the
    ''' reply is empty, so callers must test for that value.
    ''' </summary>
    Public Function ElevAtPoint(ByVal GeoPnt As Point3d) As Double
        Dim RetElev As Double = Double.MinValue
        Select Case PriIdv
            Case WebProvider.Bing
                If GenStrings.IsValid(_ApiKey) Then
                    Dim QryStr As String = "http://dev.virtualearth.net/REST/v1/Elevation/List?points=[y],[x]&output=xml&key=" & _ApiKey
                    ' InvariantCulture keeps a dot as the decimal mark, so a comma-decimal culture
                    ' cannot corrupt the comma-separated coordinate pair; Y is placed first and X
                    ' second.
                    QryStr = QryStr.Replace("[x]", GeoPnt.X.ToString(System.Globalization.CultureInfo.InvariantCulture))
                    QryStr = QryStr.Replace("[y]", GeoPnt.Y.ToString(System.Globalization.CultureInfo.InvariantCulture))
                    Dim Result As String = WebProcess(QryStr)
                    If GenStrings.IsValid(Result) Then
                        ' Reads only the text between the first <Elevations><int> and
                        ' </int></Elevations>, which is the single value a one-point query
                        ' returns.
                        RetElev = GenStrings.ToDouble(GenStrings.Extract(Result, "<Elevations><int>", "</int></Elevations>"))
                    End If
                End If
            Case WebProvider.Google
                Dim QryStr As String = "https://maps.googleapis.com/maps/api/elevation/xml?locations=[y],[x]"
                If GenStrings.IsValid(_ApiKey) Then QryStr &= "&key=" & _ApiKey
                QryStr = QryStr.Replace("[x]", GeoPnt.X.ToString(System.Globalization.CultureInfo.InvariantCulture))
                QryStr = QryStr.Replace("[y]", GeoPnt.Y.ToString(System.Globalization.CultureInfo.InvariantCulture))
                Dim Result As String = WebProcess(QryStr)
                If GenStrings.IsValid(Result) Then
                    RetElev = GenStrings.ToDouble(GenStrings.Extract(Result, "<elevation>", "</elevation>"))
                End If
            Case WebProvider.USGS
                ' The USGS query takes x and y as named parameters, so order does not matter here,
                ' and it requests meters.
                Dim QryStr As String = "http://nationalmap.gov/epqs/pqs.php?x=[x]&y=[y]&units=Meters&output=xml"
                QryStr = QryStr.Replace("[x]", GeoPnt.X.ToString(System.Globalization.CultureInfo.InvariantCulture))
                QryStr = QryStr.Replace("[y]", GeoPnt.Y.ToString(System.Globalization.CultureInfo.InvariantCulture))
                Dim Result As String = WebProcess(QryStr)
                If GenStrings.IsValid(Result) Then
                    RetElev = GenStrings.ToDouble(GenStrings.Extract(Result, "<Elevation>", "</Elevation>"))
                End If
        End Select
        Return RetElev
    End Function

    ''' <summary>
    ''' Returns one elevation per input point in input order, or an empty list when the replies
    ''' yield fewer values than points. Bing and Google send points in batches of 50; USGS queries
    ''' one point at a time.
    ''' </summary>
    Public Function ElevAtPoints(ByVal GeoPts As List(Of Point3d)) As List(Of Double)
        Dim RetVal As New List(Of Double)
        Select Case PriIdv
            Case WebProvider.Bing
                If GenStrings.IsValid(_ApiKey) Then
                    ' Batches cover index ranges [BthBeg, BthEnd]; with 120 points they are 0–49,
                    ' 50–99 and then 100–119 once BthEnd is clamped to the last index.
                    Dim BthSiz As Integer = 50
                    Dim BthBeg As Integer = 0
                    Dim BthEnd As Integer = BthSiz - 1
                    SupExtEditor.ProgressInit(SupExtEditor.ActEdt, "Evaluating: ", GeoPts.Count / BthSiz)
                    While BthBeg < GeoPts.Count
                        If BthEnd > GeoPts.Count - 1 Then BthEnd = GeoPts.Count - 1
                        Dim Points As String = ""
                        For PicIdv As Integer = BthBeg To BthEnd
                            ' Pairs and the values inside them are both comma-joined, so Bing
                            ' receives a flat list like lat1,lon1,lat2,lon2.
                            Points &= IIf(Points.Length <> 0, ",", "")
                            Points &= GeoPts.Item(PicIdv).Y.ToString(System.Globalization.CultureInfo.InvariantCulture) & "," & GeoPts.Item(PicIdv).X.ToString(System.Globalization.CultureInfo.InvariantCulture)
                        Next
                        Dim QryStr As String = "http://dev.virtualearth.net/REST/v1/Elevation/List?points=" & Points & "&output=xml&key=" & _ApiKey
                        Dim Result As String = WebProcess(QryStr)
                        If GenStrings.IsValid(Result) Then
                            ' Turns "<int>12</int><int>15</int>" into "12¦15" and splits on ¦,
                            ' yielding one string per elevation in reply order.
                            Dim RetStr As String = GenStrings.Extract(Result, "<Elevations>", "</Elevations>")
                            RetStr = RetStr.Replace("</int><int>", "¦")
                            RetStr = RetStr.Replace("<int>", "")
                            RetStr = RetStr.Replace("</int>", "")
                            Dim ElvLst As New List(Of String)(RetStr.Split("¦"c))
                            For Each ElvStr As String In ElvLst
                                RetVal.Add(GenStrings.ToDouble(ElvStr))
                            Next
                        End If
                        ' One progress step per batch, whether or not the batch returned data.
                        SupExtEditor.ProgressBump(SupExtEditor.ActEdt)
                        BthBeg += BthSiz
                        BthEnd += BthSiz
                    End While
                    SupExtEditor.ProgressStop(SupExtEditor.ActEdt)
                End If
            Case WebProvider.Google
                Dim BthSiz As Integer = 50
                Dim BthBeg As Integer = 0
                Dim BthEnd As Integer = BthSiz - 1
                SupExtEditor.ProgressInit(SupExtEditor.ActEdt, "Evaluating: ", GeoPts.Count / BthSiz)
                While BthBeg < GeoPts.Count
                    If BthEnd > GeoPts.Count - 1 Then BthEnd = GeoPts.Count - 1
                    Dim Points As String = ""
                    For PicIdv As Integer = BthBeg To BthEnd
                        ' Google separates locations with a pipe, while latitude and longitude
                        ' inside a location stay comma-joined.
                        Points &= IIf(Points.Length <> 0, "|", "")
                        Points &= GeoPts.Item(PicIdv).Y.ToString(System.Globalization.CultureInfo.InvariantCulture) & "," & GeoPts.Item(PicIdv).X.ToString(System.Globalization.CultureInfo.InvariantCulture)
                    Next
                    Dim QryStr As String = "https://maps.googleapis.com/maps/api/elevation/xml?locations=" & Points & "&sensor=false"
                    If GenStrings.IsValid(_ApiKey) Then QryStr &= "&key=" & _ApiKey
                    Dim Result As String = WebProcess(QryStr)
                    If GenStrings.IsValid(Result) Then
                        ' Each child element named result (matched case-insensitively through
                        ' ToUpper) contributes the text of its elevation child, in document order.
                        Dim XmlDoc As New XmlDocument()
                        XmlDoc.LoadXml(Result)
                        Dim RstNod As XmlNodeList = XmlDoc.DocumentElement.ChildNodes
                        For Each XmlNod As XmlNode In RstNod
                            Dim NodNam As String = XmlNod.Name
                            If NodNam.ToUpper = "RESULT" Then
                                RetVal.Add(GenStrings.ToDouble(XmlNod("elevation").InnerText))
                            End If
                        Next
                    End If
                    SupExtEditor.ProgressBump(SupExtEditor.ActEdt)
                    BthBeg += BthSiz
                    BthEnd += BthSiz
                End While
                SupExtEditor.ProgressStop(SupExtEditor.ActEdt)
            ' A failed USGS point still adds Double.MinValue through ElevAtPoint, so this branch
            ' always yields one value per point and never triggers the clearing below.
            Case WebProvider.USGS
                SupExtEditor.ProgressInit(SupExtEditor.ActEdt, "Evaluating: ", GeoPts.Count)
                For Each GeoPnt As Point3d In GeoPts
                    RetVal.Add(ElevAtPoint(GeoPnt))
                    SupExtEditor.ProgressBump(SupExtEditor.ActEdt)
                Next
                SupExtEditor.ProgressStop(SupExtEditor.ActEdt)
        End Select
        ' A failed or short batch would shift later values onto the wrong points, so a partial
        ' result is discarded rather than returned misaligned.
        If RetVal.Count < GeoPts.Count Then
            RetVal.Clear()
        End If
        Return RetVal
    End Function

    Property Index As Boolean
        Get
            Return BldInd
        End Get
        Set(value As Boolean)
            BldInd = value
        End Set
    End Property

    ''' <summary>
    ''' Returns the live list that TilePoints last assigned; it is not a copy.
    ''' </summary>
    ReadOnly Property MeshData As List(Of Integer)
        Get
            Return BldLst
        End Get
    End Property

    Public Sub New(ByVal ProIdv As WebProvider)
        PriIdv = ProIdv
    End Sub

    ''' <summary>
    ''' Assigns through the ApiKey property, so the same backing field read by the query methods
    ''' receives the key.
    ''' </summary>
    Public Sub New(ByVal ProIdv As WebProvider, ByVal UseKey As String)
        PriIdv = ProIdv
        ApiKey = UseKey
    End Sub

    ''' <summary>
    ''' Decodes cached or downloaded elevation tiles covering GeoExt at the given zoom. It returns
    ''' one point per pixel that falls inside the extents, with Z set to the decoded elevation.
    ''' </summary>
    Public Function TilePoints(ByVal GeoExt As Extents3d, Optional ZomLev As Integer = 14) As List(Of Point3d)
        Dim RetVal As New List(Of Point3d)

        'Ensure Folder Exists
        Dim WebFol As String = MapDefault.GenWebFol
        ' CreateDirectory does nothing if the folder already exists, so it is safe to call on
        ' every run before the tile files are written.
        Directory.CreateDirectory(WebFol)

        'Get Row/Column Window
        Dim RowCol As Project.RowColWind = Project.TileWindow(GeoExt, ZomLev)

        'Iterate Map Tiles
        For RowIdv As Integer = RowCol.RowMin To RowCol.RowMax
            For ColIdv As Integer = RowCol.ColMin To RowCol.ColMax
                ' Cache name keyed by zoom, column and row; an existing file is reused and no
                ' request is sent.
                Dim WebFil As String = WebFol & "\ZEN-" & ZomLev & "-" & ColIdv & "-" & RowIdv & ".png"
                If Not File.Exists(WebFil) Then
                    Dim WebReq As HttpWebRequest = WebRequest.Create("http://s3.amazonaws.com/elevation-tiles-prod/terrarium/" & ZomLev & "/" & ColIdv & "/" & RowIdv & ".png")
                    ' On any download or save error the partial file is deleted, so a broken image
                    ' is never cached; the tile is then skipped by the File.Exists check below.
                    Try
                        Using WebRes As HttpWebResponse = WebReq.GetResponse()
                            Using WebImg As Image = Image.FromStream(WebRes.GetResponseStream)
                                WebImg.Save(WebFil)
                            End Using
                            WebRes.Close()
                        End Using
                    Catch ex As Exception
                        'Skip Tile
                        If File.Exists(WebFil) Then File.Delete(WebFil)
                    End Try
                End If
                If File.Exists(WebFil) Then
                    Using ZenBmp As Bitmap = Image.FromFile(WebFil)
                    ' Tile corners come from (col,row) and (col+1,row+1); Y falls as the row
                    ' grows, which is why YinStp subtracts MaxPnt.Y from MinPnt.Y.
                    Dim MinPnt As Point3d = Project.TileCoordinates(ColIdv + 0, RowIdv + 0, ZomLev)
                    Dim MaxPnt As Point3d = Project.TileCoordinates(ColIdv + 1, RowIdv + 1, ZomLev)
                    ' Ground width of one pixel; for example, a 256-pixel tile spanning 0.02 units
                    ' gives a step of 0.000078125.
                    Dim XinStp As Double = (MaxPnt.X - MinPnt.X) / GenInteger.ToDouble(ZenBmp.Width)
                    Dim YinStp As Double = (MinPnt.Y - MaxPnt.Y) / GenInteger.ToDouble(ZenBmp.Height)
                    Dim TilPnt As Point3d = Nothing
                    Dim TilElv As Double = 0
                    Dim CalElv As Double = 0
                    Dim CalX As Double = 0
                    Dim YinRow As Double = MinPnt.Y
                    For PixRow As Integer = 0 To ZenBmp.Height - 1
                        CalX = MinPnt.X
                        For PixCol As Integer = 0 To ZenBmp.Width - 1
                            Dim PixClr As Color = ZenBmp.GetPixel(PixCol, PixRow)
                            ' Decodes the elevation from the colour channels; R=128, G=0, B=0
                            ' gives 32768 − 32768 = 0, and R=128, G=10, B=128 gives 32778.5 −
                            ' 32768 = 10.5.
                            CalElv = (PixClr.R * 256 + PixClr.G) + PixClr.B / 256 - 32768
                            TilPnt = New Point3d(CalX, YinRow, CalElv)
                            ' Every pixel is decoded, but only those inside the requested extents
                            ' are kept, so edge tiles contribute partially.
                            If SupExtExtents3d.Encloses(GeoExt, TilPnt, True) Then
                                RetVal.Add(New Point3d(CalX, YinRow, CalElv))
                            End If
                            CalX += XinStp
                        Next
                        ' Each pixel row moves one step down from the tile's top Y.
                        YinRow -= YinStp
                    Next
                    End Using
                End If
            Next
        Next

        ' The mesh index is built from a scaled copy, so the returned points keep their original
        ' coordinates.
        If BldInd Then
            Dim ScaPts As New List(Of Point3d)(RetVal.ToArray)
            ScaPts = SupExtPoint3d.Scaled(ScaPts, 100000)
            BldLst = SupExtMesh.MeshIndex(ScaPts)
        End If

        Return RetVal
    End Function

    ''' <summary>
    ''' Returns the whole response body, or an empty string on any exception, which is what the
    ''' callers' IsValid checks rely on.
    ''' </summary>
    Private Function WebProcess(ByVal QryStr As String) As String
        Dim RetVal As String = String.Empty
        Try
            Dim WebReq As HttpWebRequest = WebRequest.Create(QryStr)
            Using WebRes As WebResponse = WebReq.GetResponse
                Using SwrXml As StreamReader = New StreamReader(WebRes.GetResponseStream)
                    RetVal = SwrXml.ReadToEnd
                    SwrXml.Close()
                End Using
            End Using
        Catch ex As Exception
            'Silence
        End Try
        Return RetVal
    End Function

End Class

''' <summary>
''' Holds block and style names shared by labelling code, plus template evaluators that substitute
''' computed geometry into placeholders.
''' </summary>
Friend Module MapCommon
    Public Const CrdBlk As String = "LabCrdBlk"
    Public Const CrvBlk As String = "LabCrvBlk"
    Public Const SlpBlk As String = "LabSlpBlk"
    Public Const TagBlk As String = "LabTagBlk"
    Public Const SlpSty As String = "MapSlpLab"
    Public Const FigSty As String = "MapFigDis"
    Public Const PerSty As String = "MapPerOfs"

    ''' <summary>
    ''' Each placeholder has the form [XX,n] where n is 0–8 and sets the decimal places; for
    ''' example, with a radius of 12.3456, "[RL,2]" uses format "0.00" and becomes "12.35". Angle
    ''' and bearing codes pass n to the GenFormat helpers instead.
    ''' </summary>
    Public Function CrvTplEval(ByVal CrvInf As ExtCurveX, ByVal TplStr As String) As String
        Dim RetStr As String = CType(TplStr.Clone, String)
        For CurIdv As Integer = 0 To 8
            Dim CurStr As String = CurIdv.ToString
            Dim CurFmt As String = "0." & StrDup(CurIdv, "0")
            RetStr = RetStr.Replace("[AC," & CurStr & "]", CrvInf.ArcCot.ToString(CurFmt))
            RetStr = RetStr.Replace("[AL," & CurStr & "]", CrvInf.ArcLen.ToString(CurFmt))                          'Arc Length
            RetStr = RetStr.Replace("[AM," & CurStr & "]", SupExtPoint3d.ToStringXY(CrvInf.ArcMid, CurFmt))             'Arc Midpoint
            RetStr = RetStr.Replace("[CB," & CurStr & "]", GenFormat.FmtBearing(CrvInf.ChdAzi, CurIdv, 0))          'Chord Bearing
            RetStr = RetStr.Replace("[CL," & CurStr & "]", CrvInf.ChdDis.ToString(CurFmt))                              'Chord Distance
            RetStr = RetStr.Replace("[CN," & CurStr & "]", GenFormat.FmtDmsAng(CrvInf.ChdAzi, CurIdv))              'Chord Azimuth
            RetStr = RetStr.Replace("[CP," & CurStr & "]", SupExtPoint3d.ToStringXY(CrvInf.CenPnt, CurFmt))            'Curve Center
            RetStr = RetStr.Replace("[DA," & CurStr & "]", GenFormat.FmtDmsAng(CrvInf.TotDeg, CurIdv))              'Delta Angle
            RetStr = RetStr.Replace("[DC," & CurStr & "]", GenFormat.FmtDmsAng(CrvInf.DegCrv, CurIdv))              'Degree Curve
            RetStr = RetStr.Replace("[EB," & CurStr & "]", GenFormat.FmtBearing(CrvInf.EndAzi, CurIdv, 0))          'End Bearing
            RetStr = RetStr.Replace("[ED," & CurStr & "]", CrvInf.ExtDis.ToString(CurFmt))                               'External Distance
            RetStr = RetStr.Replace("[EN," & CurStr & "]", GenFormat.FmtDmsAng(CrvInf.EndAzi, CurIdv))              'End Azimuth
            RetStr = RetStr.Replace("[EP," & CurStr & "]", SupExtPoint3d.ToStringXY(CrvInf.EndPnt, CurFmt))             'End Point
            RetStr = RetStr.Replace("[IA," & CurStr & "]", GenFormat.FmtDmsAng(CrvInf.IntAng, CurIdv))              'Interior Angle
            RetStr = RetStr.Replace("[IP," & CurStr & "]", SupExtPoint3d.ToStringXY(CrvInf.IntPnt, CurFmt))             'Intersection Point
            RetStr = RetStr.Replace("[MO," & CurStr & "]", CrvInf.MidOrd.ToString(CurFmt))                              'Middle Ordinate
            RetStr = RetStr.Replace("[MP," & CurStr & "]", SupExtPoint3d.ToStringXY(CrvInf.ChdMid, CurFmt))             'Chord Midpoint
            RetStr = RetStr.Replace("[RL," & CurStr & "]", CrvInf.Radius.ToString(CurFmt))                              'Radius Length
            RetStr = RetStr.Replace("[SB," & CurStr & "]", GenFormat.FmtBearing(CrvInf.BegAzi, CurIdv, 0))          'Start Bearing
            RetStr = RetStr.Replace("[SN," & CurStr & "]", GenFormat.FmtDmsAng(CrvInf.BegAzi, CurIdv))              'Start Azimuth
            RetStr = RetStr.Replace("[SP," & CurStr & "]", SupExtPoint3d.ToStringXY(CrvInf.BegPnt, CurFmt))             'Start Point
            RetStr = RetStr.Replace("[TL," & CurStr & "]", CrvInf.ArcCot.ToString(CurFmt))
        Next
        Return RetStr
    End Function

    ''' <summary>
    ''' Fills bearing, north and south azimuth, and horizontal distance placeholders for the segment
    ''' from BegPnt to EndPnt, using the same [XX,n] scheme as CrvTplEval.
    ''' </summary>
    Public Function LinTplEval(ByVal BegPnt As Point3d, ByVal EndPnt As Point3d, ByVal TplStr As String) As String
        Dim RetStr As String = CType(TplStr.Clone, String)
        Dim BrgAng As Double = SupExtMath.Azimuth(BegPnt, EndPnt)
        Dim HorDis As Double = SupExtMath.Distance(BegPnt, EndPnt, False)
        Dim VerBrg As String = MapDefault.GenBrgSpc
        For CurIdv As Integer = 0 To 8
            Dim CurStr As String = CurIdv.ToString
            Dim CurFmt As String = "0." & StrDup(CurIdv, "0")
            ' Spaces in the formatted bearing are swapped for the configured separator from
            ' MapDefault.GenBrgSpc.
            RetStr = RetStr.Replace("[BR," & CurStr & "]", GenFormat.FmtBearing(BrgAng, CurIdv, 0).Replace(" ", VerBrg))
            RetStr = RetStr.Replace("[NA," & CurStr & "]", GenFormat.FmtDmsAng(BrgAng, CurIdv))
            RetStr = RetStr.Replace("[SA," & CurStr & "]", GenFormat.FmtDmsAng(GenMath.AzimuthSouth(BrgAng), CurIdv))
            RetStr = RetStr.Replace("[HD," & CurStr & "]", HorDis.ToString(CurFmt))
        Next
        Return RetStr
    End Function

    ''' <summary>
    ''' Slope placeholders; for a horizontal distance of 100 and a rise of 5, PG is 5, SR is 20 and
    ''' DS is about 2.862 degrees.
    ''' </summary>
    Public Function SlpTplEval(ByVal BegPnt As Point3d, ByVal EndPnt As Point3d, ByVal TplStr As String) As String
        Dim RetStr As String = TplStr
        Dim SloDis As Double = SupExtMath.Distance(BegPnt, EndPnt, True)
        Dim HorDis As Double = SupExtMath.Distance(BegPnt, EndPnt, False)
        Dim VerDis As Double = EndPnt.Z - BegPnt.Z
        ' The IIf guards return 0 instead of dividing by zero when the points share X and Y (for
        ' DS and PG) or share Z (for SR); all three results are made non-negative.
        Dim DegSlo As Double = Math.Abs(IIf(HorDis > 0, GenConvert.Rad2Deg(Math.Atan(VerDis / HorDis)), 0))
        Dim PctSlo As Double = Math.Abs(IIf(HorDis > 0, VerDis / HorDis * 100, 0))
        Dim RatSlo As Double = Math.Abs(IIf(VerDis <> 0, Math.Abs(HorDis) / Math.Abs(VerDis), 0))
        For CurIdv As Integer = 0 To 8
            Dim CurStr As String = CurIdv.ToString
            Dim CurFmt As String = "0." & StrDup(CurIdv, "0")
            RetStr = RetStr.Replace("[DS," & CurStr & "]", DegSlo.ToString(CurFmt))
            RetStr = RetStr.Replace("[PG," & CurStr & "]", PctSlo.ToString(CurFmt))
            RetStr = RetStr.Replace("[SR," & CurStr & "]", RatSlo.ToString(CurFmt))
            RetStr = RetStr.Replace("[SD," & CurStr & "]", SloDis.ToString(CurFmt))
            RetStr = RetStr.Replace("[HD," & CurStr & "]", HorDis.ToString(CurFmt))
            RetStr = RetStr.Replace("[VD," & CurStr & "]", VerDis.ToString(CurFmt))
        Next
        Return RetStr
    End Function

    ''' <summary>
    ''' Lays TxtStr out as one DBText per non-space character around CenPnt, centred on the
    ''' direction of InsPnt. Characters advance by angles scaled to their measured widths, and the
    ''' last loop shifts them back by half the total span.
    ''' </summary>
    Public Function TextRadial(ByVal TxtStr As String, ByVal CenPnt As Point3d, ByVal InsPnt As Point3d,
                               Optional ByVal TxtSty As String = "", Optional ByVal TxtSiz As Double = 1, Optional ByVal LinNum As Integer = 1,
                               Optional ByVal RevRes As Boolean = False) As List(Of DBText)
        Dim RetVal As New List(Of DBText)

        'Text Spacing
        Dim LabSpc As Double = Val(MapDefault.LblCrvSpc)

        'Non-Proportional Adjustment Factor
        Dim LabNpa As New Dictionary(Of String, Single)

        ' Width of the widest character, used to normalise each character's angular advance.
        Dim UneFac As Double = 0
        Dim UnePrp As New List(Of Double)

        'Text Style Pointer
        Dim SymIdv As ObjectId = SupExtDatabase.ActDbs.Textstyle
        Dim TxtTbl As TextStyleTable = CType(SupExtDatabase.ActDbs.TextStyleTableId.GetObject(OpenMode.ForRead), TextStyleTable)
        If GenStrings.IsValid(TxtSty) Then
            If TxtTbl.Has(TxtSty) Then
                SymIdv = TxtTbl.Item(TxtSty)
                SymIdv = CType(SymIdv.GetObject(OpenMode.ForRead), TextStyleTableRecord).ObjectId
            End If
        End If

        'Build Text Sizes
        For StrIdv As Integer = 0 To TxtStr.Length - 1
            Dim UneLen As Double = 0
            Dim ChrStr As String = TxtStr.Substring(StrIdv, 1)
            ' A space would measure as zero width, so a dash stands in for it when measuring,
            ' which gives spaces a real gap.
            If ChrStr = " " Then ChrStr = "-"
            Using UneTxt As New DBText()
                UneTxt.Height = TxtSiz
                UneTxt.TextStyleId = SymIdv
                UneTxt.TextString = ChrStr
                Dim GeoExt As Extents3d = UneTxt.GeometricExtents
                Dim MaxPnt As Point3d = GeoExt.MaxPoint
                ' Width is taken from the extents' max X of a temporary, unpositioned text entity.
                UneLen = Math.Abs(MaxPnt.X)
            End Using
            'Extent Error Handler
            'Probably Empty Or Has Unknown Display Characters
            If UneLen = 0 Then
                ' Characters whose extents measure zero get a quarter of the text height as their
                ' width.
                UneLen = TxtSiz * 0.25
            Else
                'Adjust Length For Non-Proportional Fonts Like Monaco
                If LabNpa.ContainsKey(ChrStr) Then UneLen *= LabNpa(ChrStr)
            End If
            UnePrp.Add(UneLen)
            'Adjust Unity Factor As Needed
            UneFac = Math.Max(UneFac, UneLen)
        Next
        ' Fraction of the text height used to offset the baseline radially.
        Dim LblHei As Double = 0.35
        'Inner Insert Point Stock
        Dim InrPnt As Point3d = InsPnt
        Dim InrDis As Double = SupExtMath.Distance(CenPnt, InsPnt, False)
        If LinNum = 1 Then
            InrPnt = SupExtMath.PntPolar(InsPnt, SupExtMath.Azimuth(CenPnt, InsPnt), TxtSiz * LblHei, Double.MinValue)
            InrDis += TxtSiz * LblHei
        ElseIf LinNum = 2 Then
            InrPnt = SupExtMath.PntPolar(InsPnt, SupExtMath.Azimuth(InsPnt, CenPnt), TxtSiz * LblHei, Double.MinValue)
            InrDis -= TxtSiz * LblHei * 4
        End If
        'Track Length Of All Characters
        Dim UneSpn As Double = 0
        Dim UneStr As String = ""
        Dim GeoPnt As Point3d = Nothing
        ' The angle subtended at the centre by a 0.95-height offset perpendicular to the radius is
        ' the angular unit for the widest character.
        Dim TagPnt As Point3d = SupExtMath.PntPolar(InrPnt, SupExtMath.Azimuth(CenPnt, InrPnt) + 90, TxtSiz * 0.95, Double.MinValue)
        Dim TagAng As Double = SupExtMath.AngleInt(CenPnt, InrPnt, TagPnt)
        Dim FirAng As Double = SupExtMath.Azimuth(CenPnt, InrPnt)
        'Position Each Character
        Dim HalTxt As New Dictionary(Of String, Double)
        HalTxt.Add(".", 0.25)
        HalTxt.Add("°", 0.35)
        HalTxt.Add("'", 0.35)
        For StrIdv As Integer = 0 To TxtStr.Length - 1
            ' A character half as wide as the widest, with TagAng 4, advances 0.5/1 × 4 / 2 = 1
            ' angle unit, scaled further by LabSpc.
            Dim AdvFac As Double = UnePrp(StrIdv) / UneFac * TagAng / 2
            UneStr = TxtStr.Substring(StrIdv, 1)
            Dim HalFac As Double
            If HalTxt.ContainsKey(UneStr) Then HalFac = HalTxt.Item(UneStr) Else HalFac = 0
            ' HalFac is added before placing and removed after, so punctuation is nudged without
            ' changing the total advance, AdvFac × (LabSpc + 1), that UneSpn records.
            FirAng += AdvFac * LabSpc + HalFac
            GeoPnt = SupExtMath.PntPolar(CenPnt, FirAng, InrDis, Double.MinValue)
            Dim LineTxt As New DBText()
            LineTxt.SetDatabaseDefaults()
            LineTxt.Position = GeoPnt
            LineTxt.Rotation = SupExtMath.AngleMath(CenPnt, GeoPnt) + 4.7122
            LineTxt.TextString = UneStr
            LineTxt.TextStyleId = SymIdv
            LineTxt.Height = TxtSiz
            ' Spaces take up angle but produce no entity.
            If LineTxt.TextString <> " " Then
                RetVal.Add(LineTxt)
            End If
            FirAng += AdvFac - HalFac
            UneSpn += AdvFac * (LabSpc + 1)
        Next
        'Adjust Position Backwards By 1/2 Span
        Dim BakAng As Double = UneSpn * 0.5
        Dim LinVal As New List(Of DBText)
        For Each LinTxt As DBText In RetVal
            ' Each character keeps its placement radius InrDis but moves to its original azimuth
            ' minus BakAng, and its rotation is recomputed for the new position.
            LinTxt.Position = SupExtMath.PntPolar(CenPnt, SupExtMath.Azimuth(CenPnt, LinTxt.Position) - BakAng, InrDis, Double.MinValue)
            LinTxt.Rotation = SupExtMath.AngleMath(CenPnt, LinTxt.Position) + 4.7122
            LinTxt.ColorIndex = 0
            'Save To New Array
            LinVal.Add(LinTxt)
        Next
        RetVal = LinVal
        Return RetVal
    End Function

End Module
