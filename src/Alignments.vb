' Keeps alignment data as "DSMW_CENTAG" extended data on polylines in the active drawing, and
' converts between station/offset and drawing coordinates along them. CreateFromPoly builds and
' appends a polyline, SetInfo writes the tag, and GetInfo reads it back and adds values derived
' from the polyline's geometry, such as end station, length and extents, into an AlignInfo.
' Lookups by name (GetList, GetDictionary, GetObjectId) run selection filters over every tagged
' entity in the drawing. Most methods open objects through ObjectId.GetObject without starting a
' transaction of their own, so they rely on the caller's open transaction.
Imports Teigha.Geometry
Imports Teigha.DatabaseServices
Imports IntelliCAD.ApplicationServices
Imports IntelliCAD.EditorInput

Module Alignments

    ''' <summary>
    ''' Holds one alignment's data. A default (Nothing) value has ValAli False, Nothing strings and
    ''' null ids; only GetInfo and CreateFromPoly set ValAli to True, and only after a tag has been
    ''' read or written.
    ''' </summary>
    Public Structure AlignInfo
        Dim AliNam As String
        Dim AliSit As String
        Dim AliDes As String
        Dim BegSta As Double
        Dim EndSta As Double
        Dim NumPts As Integer
        Dim BegPnt As Point3d
        Dim EndPnt As Point3d
        Dim ExtBox As Extents3d
        Dim TotLen As Double
        Dim HorOid As ObjectId
        Dim VerOid As ObjectId
        Dim XtrOid As ObjectId
        Dim ValAli As Boolean
    End Structure

    ''' <summary>
    ''' Builds the polyline, tags it through SetInfo, then rereads it through GetInfo so that
    ''' EndSta, NumPts, extents and TotLen come from the real geometry. If anything throws before
    ''' Commit, disposing the transaction discards the new polyline.
    ''' </summary>
    Public Function CreateFromPoly(VtxLst As List(Of Vertex3d), AliNam As String, BegSta As Double, Optional PviLst As List(Of Point2d) = Nothing) As AlignInfo

        CreateFromPoly = Nothing

        Using Tr As Transaction = ActDbs.TransactionManager.StartTransaction
            Dim ObjBlk As BlockTableRecord = ModelSpace(ActDbs, OpenMode.ForWrite)
            'create polyline & add
            Dim CurPol As New Polyline(VtxLst.Count)
            ' Vertex Z values are dropped by To2D, start and end widths are zero, and each vertex
            ' keeps its own bulge.
            For I As Integer = 0 To VtxLst.Count - 1 Step 1
                CurPol.AddVertexAt(I, VtxLst(I).Point.To2D, VtxLst(I).Bulge, 0, 0)
            Next
            ObjBlk.AppendEntity(CurPol)
            ' The entity must be registered with the transaction before SetInfo opens it for write
            ' by its ObjectId inside the same transaction.
            Tr.AddNewlyCreatedDBObject(CurPol, True)
            'add info
            CreateFromPoly.HorOid = CurPol.ObjectId
            CreateFromPoly.AliNam = AliNam
            CreateFromPoly.AliDes = ""
            CreateFromPoly.BegSta = BegSta
            ' SetInfo always writes the "2.0" layout, here with an empty description.
            SetInfo(CreateFromPoly)
            '
            CreateFromPoly = GetInfo(CurPol.ObjectId)
            CreateFromPoly.ValAli = True
            '
            Tr.Commit()
        End Using

    End Function

    ''' <summary>
    ''' Maps alignment names to entity ids. Names are first collected in a SortedDictionary, whose
    ''' Add throws when two tagged entities carry exactly the same name.
    ''' </summary>
    Public Function GetDictionary() As Dictionary(Of String, ObjectId)
        Dim TmpDic As New SortedDictionary(Of String, ObjectId)
        Dim TypLst As New List(Of TypedValue)
        ' Filters on the application name only, so any entity type carrying the tag is returned,
        ' unlike GetObjectId, which also requires LWPOLYLINE.
        TypLst.Add(New TypedValue(DxfCode.ExtendedDataRegAppName, "DSMW_CENTAG"))
        Dim RetSel As New SelectionFilter(TypLst.ToArray)
        Dim RetVal As PromptSelectionResult = ActEdt.SelectAll(RetSel)
        ' Value is Nothing when nothing matches, which gives an empty dictionary.
        If RetVal.Value IsNot Nothing Then
            For Each CurOid As ObjectId In RetVal.Value.GetObjectIds
                Dim XdaTyp() As Short = Nothing
                Dim XdaVal() As Object = Nothing
                Dim XdtTmp As Entity = CurOid.GetObject(OpenMode.ForRead)
                If XdtTmp.XdataGet("DSMW_CENTAG", XdaTyp, XdaVal) Then
                    ' Index 2 holds the name in both the "1.0" and "2.0" layouts read by GetInfo.
                    TmpDic.Add(XdaVal(2), CurOid)
                End If
            Next
        End If
        '
        GetDictionary = New Dictionary(Of String, ObjectId)(StringComparer.OrdinalIgnoreCase)
        For Each KvPair As KeyValuePair(Of String, ObjectId) In TmpDic
            ' The result ignores case, so names differing only in case collapse to the one that
            ' sorts first in TmpDic.
            If Not GetDictionary.ContainsKey(KvPair.Key) Then GetDictionary.Add(KvPair.Key, KvPair.Value)
        Next

    End Function

    ''' <summary>
    ''' Returns a default structure (ValAli False) for an invalid id or a non-polyline. An untagged
    ''' polyline gets empty strings and its HorOid but keeps ValAli False.
    ''' </summary>
    Public Function GetInfo(AliOid As ObjectId) As AlignInfo
        GetInfo = Nothing
        If AliOid.IsValid = False Then Exit Function
        Dim TmpEnt As Entity = AliOid.GetObject(OpenMode.ForRead)
        If TypeOf TmpEnt Is Polyline Then
            GetInfo.AliNam = ""
            GetInfo.AliDes = ""
            GetInfo.AliSit = ""
            GetInfo.HorOid = AliOid
            Dim XdaTyp() As Short = Nothing
            Dim XdaVal() As Object = Nothing
            If TmpEnt.XdataGet("DSMW_CENTAG", XdaTyp, XdaVal) Then
                Dim PriPrp As Polyline = CType(TmpEnt, Polyline)
                ' In layout "1.0", BegSta is at index 3. Layout "2.0" puts the description at 3
                ' and BegSta at 4. Any other version string leaves name and BegSta at their
                ' defaults but still fills the geometry and sets ValAli.
                If XdaVal(1) = "1.0" Then
                    GetInfo.AliNam = XdaVal(2)
                    GetInfo.AliDes = ""
                    GetInfo.BegSta = DotNetSupp.GenStrings.ToDouble(XdaVal(3).ToString)
                ElseIf XdaVal(1) = "2.0" Then
                    GetInfo.AliNam = XdaVal(2)
                    GetInfo.AliDes = XdaVal(3)
                    GetInfo.BegSta = DotNetSupp.GenStrings.ToDouble(XdaVal(4).ToString)
                End If
                ' Station runs along the polyline from BegSta. For example, BegSta 1000 and length
                ' 250.5 give EndSta 1250.5 and TotLen 250.5.
                GetInfo.EndSta = GetInfo.BegSta + PriPrp.Length
                GetInfo.NumPts = PriPrp.NumberOfVertices
                GetInfo.BegPnt = PriPrp.StartPoint
                GetInfo.EndPnt = PriPrp.EndPoint
                GetInfo.ExtBox = PriPrp.GeometricExtents
                GetInfo.HorOid = PriPrp.ObjectId
                GetInfo.TotLen = GetInfo.EndSta - GetInfo.BegSta
                GetInfo.ValAli = True
            End If
        End If

    End Function

    ''' <summary>
    ''' An unknown name gives ObjectId.Null from GetObjectId, which fails IsValid, so the result is
    ''' the default structure.
    ''' </summary>
    Public Function GetInfo(AliNam As String) As AlignInfo
        GetInfo = GetInfo(GetObjectId(AliNam))
    End Function

    ''' <summary>
    ''' Lists the name of every tagged entity. Duplicates are kept, and the list is sorted with the
    ''' default, culture-sensitive string comparer.
    ''' </summary>
    Public Function GetList() As List(Of String)
        GetList = New List(Of String)
        Dim TypLst As New List(Of TypedValue)
        TypLst.Add(New TypedValue(DxfCode.ExtendedDataRegAppName, "DSMW_CENTAG"))
        Dim RetSel As New SelectionFilter(TypLst.ToArray)
        Dim RetVal As PromptSelectionResult = ActEdt.SelectAll(RetSel)
        If RetVal.Value IsNot Nothing Then
            For Each CurOid As ObjectId In RetVal.Value.GetObjectIds
                Dim XdaTyp() As Short = Nothing
                Dim XdaVal() As Object = Nothing
                Dim XdtTmp As Entity = CurOid.GetObject(OpenMode.ForRead)
                If XdtTmp.XdataGet("DSMW_CENTAG", XdaTyp, XdaVal) Then
                    GetList.Add(XdaVal(2))
                End If
            Next
        End If
        GetList.Sort()
    End Function

    ''' <summary>
    ''' A linear scan that runs GetInfo on each tagged lightweight polyline and returns the first
    ''' name match, ignoring case through ToUpper. Selection order decides which duplicate wins. An
    ''' invalid name returns ObjectId.Null without scanning.
    ''' </summary>
    Public Function GetObjectId(AliNam As String) As ObjectId
        GetObjectId = ObjectId.Null
        If DotNetSupp.GenStrings.IsValid(AliNam) Then
            Dim TypLst As New List(Of TypedValue)
            TypLst.Add(New TypedValue(DxfCode.Start, "LWPOLYLINE"))
            TypLst.Add(New TypedValue(DxfCode.ExtendedDataRegAppName, "DSMW_CENTAG"))
            Dim RetSel As New SelectionFilter(TypLst.ToArray)
            Dim RetVal As PromptSelectionResult = ActEdt.SelectAll(RetSel)
            If RetVal.Value IsNot Nothing Then
                For Each CurOid As ObjectId In RetVal.Value.GetObjectIds
                    Dim CurInf As AlignInfo = GetInfo(CurOid)
                    If CurInf.AliNam.ToUpper = AliNam.ToUpper Then GetObjectId = CurOid : Exit For
                Next
            End If
        End If
    End Function

    ''' <summary>
    ''' Returns Nothing for an invalid id, else an untagged copy of the alignment's polyline, not in
    ''' the drawing. Any entity other than a Polyline fails the implicit cast.
    ''' </summary>
    Public Function GetPolyLine(AliOid As ObjectId) As Polyline
        GetPolyLine = Nothing
        If AliOid.IsValid Then
            GetPolyLine = AliOid.GetObject(OpenMode.ForRead).Clone()
            ' A buffer holding only the application name strips that application's data from the
            ' copy, so the clone no longer reads as an alignment.
            GetPolyLine.XData = New ResultBuffer(New TypedValue(DxfCode.ExtendedDataRegAppName, "DSMW_CENTAG"))
            ' Flattens the copy to Z = 0 so it lies in the plane the station methods work in.
            If GetPolyLine.Elevation.Equals(0) = False Then GetPolyLine.Elevation = 0
        End If
    End Function

    ''' <summary>
    ''' Converts a station to a distance along the polyline by subtracting BegSta, so BegSta 1000
    ''' and StaVal 1025 give StaDev 25. The point at that distance is then pushed OfsVal sideways.
    ''' The result is always True, and northing comes from Y and easting from X.
    ''' </summary>
    Public Function PointLocation(AliOid As ObjectId, StaVal As Double, OfsVal As Double, ByRef RetNor As Double, ByRef RetEas As Double) As Boolean
        Dim AliInf As AlignInfo = GetInfo(AliOid)
        Dim StaDev As Double = StaVal - AliInf.BegSta
        Dim CurCrv As Curve = AliOid.GetObject(OpenMode.ForRead)
        Dim CurPtm As Point3d = CurCrv.PointAtDist(StaDev, True)
        Dim OfsPtm As Point3d = Nothing
        ' At exactly zero there is no curve behind the start, so the direction comes from a point
        ' 0.05 ahead. Elsewhere it comes from a point 0.05 behind, whose azimuth is reversed, so
        ' adding 270 instead of 90 turns the same forward direction by the same quarter turn.
        If StaDev = 0 Then
            Dim NxtPtm As Point3d = CurCrv.PointAtDist(StaDev + 0.05, True)
            OfsPtm = PntPolar(CurPtm, Azimuth(CurPtm, NxtPtm) + 90, OfsVal, Double.MinValue)
        Else
            Dim PrePtm As Point3d = CurCrv.PointAtDist(StaDev - 0.05, True)
            OfsPtm = PntPolar(CurPtm, Azimuth(CurPtm, PrePtm) + 270, OfsVal, Double.MinValue)
        End If
        RetNor = OfsPtm.Y
        RetEas = OfsPtm.X
        PointLocation = True
    End Function

    ''' <summary>
    ''' Collects polylines whose "DSMW_CENREL" data points back to AliOid, keyed by the string
    ''' stored in that data. Keys ignore case, and a second figure with the same key makes Add
    ''' throw.
    ''' </summary>
    Public Function RelatedFigures(AliOid As ObjectId) As Dictionary(Of String, ObjectId)
        RelatedFigures = New Dictionary(Of String, ObjectId)(StringComparer.OrdinalIgnoreCase)
        Dim TypLst As New List(Of TypedValue)
        TypLst.Add(New TypedValue(DxfCode.Start, "POLYLINE,LWPOLYLINE"))
        TypLst.Add(New TypedValue(DxfCode.ExtendedDataRegAppName, "DSMW_CENREL"))
        Dim RetSel As New SelectionFilter(TypLst.ToArray)
        '
        Dim RetVal As PromptSelectionResult = ActEdt.SelectAll(RetSel)
        If RetVal.Status = 5100 Then
            For Each CurOid As ObjectId In RetVal.Value.GetObjectIds
                Dim CurLev As String = ""
                Dim CurOid2 As ObjectId = ObjectId.Null
                Dim CurEnt As Entity = CurOid.GetObject(OpenMode.ForRead)
                For Each CurDat As TypedValue In CurEnt.GetXDataForApplication("DSMW_CENREL")
                    ' A code 1000 item supplies the key, and the last one read wins. A code 1005
                    ' item is resolved through ObjMix2Oid and compared with AliOid.
                    If CurDat.TypeCode = 1000 Then
                        CurLev = CurDat.Value
                    ElseIf CurDat.TypeCode = 1005 Then
                        If ObjMix2Oid(CurDat.Value).Equals(AliOid) = True Then
                            CurOid2 = CurOid
                        End If
                    End If
                Next
                ' A figure is kept only when it had a non-empty key and at least one matching
                ' reference.
                If DotNetSupp.GenStrings.IsValid(CurLev) = True AndAlso CurOid2.IsValid = True Then
                    RelatedFigures.Add(CurLev, CurOid2)
                End If
                CurEnt.Dispose()
            Next
        End If


    End Function

    ''' <summary>
    ''' Prompts for one polyline, reads its data and echoes the name and station range to two
    ''' decimals. Picking an untagged polyline still echoes, with an empty name and ValAli False. A
    ''' cancelled prompt returns the default structure.
    ''' </summary>
    Public Function SelectAlignment() As AlignInfo
        SelectAlignment = Nothing
        '
        Dim PnoOpts As New PromptEntityOptions(vbLf & "DS> Select Alignment: ")
        PnoOpts.SetRejectMessage(vbLf & "DS> Selection Error !")
        ' True accepts only the exact Polyline class, so derived polyline types are rejected at
        ' the prompt.
        PnoOpts.AddAllowedClass(GetType(Polyline), True)
        '
        Dim PerRes As PromptEntityResult = ActEdt.GetEntity(PnoOpts)
        If PerRes.Status = PromptStatus.OK Then
            Dim AliOid As ObjectId = PerRes.ObjectId
            Using Tr As Transaction = ActDbs.TransactionManager.StartTransaction
                SelectAlignment = GetInfo(AliOid)
                '
                EchoString(ActEdt, "DS> Alignment: " & SelectAlignment.AliNam & " (" & SelectAlignment.BegSta.ToString("0.00") & " > " & SelectAlignment.EndSta.ToString("0.00") & ")", True)
            End Using
        End If
    End Function

    ''' <summary>
    ''' Uses the same filter as GetObjectId, but the user makes the selection. A cancelled or empty
    ''' selection returns an empty list.
    ''' </summary>
    Public Function SelectAlignments() As List(Of ObjectId)
        SelectAlignments = New List(Of ObjectId)
        Dim TypLst As New List(Of TypedValue)
        TypLst.Add(New TypedValue(DxfCode.Start, "LWPOLYLINE"))
        TypLst.Add(New TypedValue(DxfCode.ExtendedDataRegAppName, "DSMW_CENTAG"))
        Dim RetSel As New SelectionFilter(TypLst.ToArray)
        Dim RetVal As PromptSelectionResult = ActEdt.GetSelection(RetSel)
        If RetVal.Value IsNot Nothing Then SelectAlignments.AddRange(RetVal.Value.GetObjectIds)
    End Function

    ''' <summary>
    ''' Always writes the "2.0" layout: application name, version, name, description and BegSta as
    ''' text. HorOid must be valid and openable for write in the caller's transaction.
    ''' BegSta.ToString formats with the current culture.
    ''' </summary>
    Public Sub SetInfo(AliInf As AlignInfo)
        Dim XdaTyp(4) As Short
        Dim XdaVal(4) As String
        XdaTyp(0) = DxfCode.ExtendedDataRegAppName : XdaVal(0) = "DSMW_CENTAG"
        XdaTyp(1) = DxfCode.ExtendedDataAsciiString : XdaVal(1) = "2.0"
        XdaTyp(2) = DxfCode.ExtendedDataAsciiString : XdaVal(2) = AliInf.AliNam
        XdaTyp(3) = DxfCode.ExtendedDataAsciiString : XdaVal(3) = AliInf.AliDes
        XdaTyp(4) = DxfCode.ExtendedDataAsciiString : XdaVal(4) = AliInf.BegSta.ToString
        Dim OprPrp As Polyline = AliInf.HorOid.GetObject(OpenMode.ForWrite)
        OprPrp.XdataSet(XdaTyp, XdaVal)
    End Sub

    ''' <summary>
    ''' Returns the same MapDefault format whatever alignment is passed.
    ''' </summary>
    Public Function StationFormat(AliOid As ObjectId) As String
        StationFormat = MapDefault.AliStaFmt
    End Function

    ''' <summary>
    ''' Takes northing before easting and builds the point as X = easting, Y = northing. On failure
    ''' it returns False with RetSta 0 and RetOfs NaN. On success the distance along the curve plus
    ''' BegSta gives the station.
    ''' </summary>
    Public Function StationOffset(AliOid As ObjectId, ChkNor As Double, ChkEas As Double, ByRef RetSta As Double, ByRef RetOfs As Double) As Boolean
        StationOffset = False
        RetSta = 0
        RetOfs = 0
        RetSta = 0 : RetOfs = Double.NaN
        Dim ChkPtn As New Point3d(ChkEas, ChkNor, 0)
        Dim RetDev As Double
        Dim RetOfsDis As Double
        '
        If CType(AliOid.GetObject(OpenMode.ForRead), Curve).PointDistOffset(ChkPtn, RetDev, RetOfsDis) = True Then
            Dim AliInf As AlignInfo = GetInfo(AliOid)
            RetSta = RetDev + AliInf.BegSta
            RetOfs = RetOfsDis
            StationOffset = True
        End If
    End Function

    ''' <summary>
    ''' Writes a one-alignment LandXML file, overwriting any existing file. Coordinates are written
    ''' as "northing easting" with eight decimals in the invariant culture, and names are
    ''' XML-escaped.
    ''' </summary>
    Private Sub AlignmentWriteXml(XmlFil As String, VtxLst As List(Of Vertex3d), AliNam As String, BegSta As Double, Optional PviLst As List(Of Point2d) = Nothing)
        Using Tr As Transaction = ActDbs.TransactionManager.StartTransaction
            Using SW As New IO.StreamWriter(XmlFil, False, System.Text.Encoding.Default)
                SW.WriteLine("<?xml version=" & DotNetSupp.GenStrings.InQuotes("1.0", Chr(34)) & "?>")
                SW.WriteLine("<LandXML xmlns=" & DotNetSupp.GenStrings.InQuotes("http://www.landxml.org/schema/LandXML-1.2", Chr(34)) & " xmlns:xsi=" & DotNetSupp.GenStrings.InQuotes("http://www.w3.org/2001/XMLSchema-instance", Chr(34)) & " xsi:schemaLocation=" & DotNetSupp.GenStrings.InQuotes("http://www.landxml.org/schema/LandXML-1.0/LandXML-1.0.Xsd", Chr(34)) & " version=" & DotNetSupp.GenStrings.InQuotes("1.0", Chr(34)) & " date=" & DotNetSupp.GenStrings.InQuotes("2005-03-01", Chr(34)) & " time=" & DotNetSupp.GenStrings.InQuotes("15:12:52", Chr(34)) & " readOnly=" & DotNetSupp.GenStrings.InQuotes("false", Chr(34)) & " language=" & DotNetSupp.GenStrings.InQuotes("English", Chr(34)) & ">")
                SW.WriteLine(StrDup(2, " ") & "<Alignments>")
                SW.WriteLine(StrDup(4, " ") & "<Alignment name='" & System.Security.SecurityElement.Escape(AliNam) & "' staStart='" & BegSta.ToString(System.Globalization.CultureInfo.InvariantCulture) & "' length='" & Vertex3dList.Length(VtxLst).ToString(System.Globalization.CultureInfo.InvariantCulture) & "'>")
                SW.WriteLine(StrDup(6, " ") & "<CoordGeom>")
                For I As Integer = 0 To VtxLst.Count - 2 Step 1
                    Dim VtxBeg As Point3d = VtxLst(I + 0).Point
                    Dim VtxEnd As Point3d = VtxLst(I + 1).Point
                    Dim VtxBlg As Double = VtxLst(I).Bulge
                    If VtxBlg.Equals(0) = True Then
                        SW.WriteLine(StrDup(8, " ") & "<Line>")
                        SW.WriteLine(StrDup(10, " ") & "<Start>" & VtxBeg.Y.ToString("F8", System.Globalization.CultureInfo.InvariantCulture) & " " & VtxBeg.X.ToString("F8", System.Globalization.CultureInfo.InvariantCulture) & "</Start>")
                        SW.WriteLine(StrDup(10, " ") & "<End>" & VtxEnd.Y.ToString("F8", System.Globalization.CultureInfo.InvariantCulture) & " " & VtxEnd.X.ToString("F8", System.Globalization.CultureInfo.InvariantCulture) & "</End>")
                        SW.WriteLine(StrDup(8, " ") & "</Line>")
                    Else
                        ' The arc is rebuilt in the Z = 0 plane from the chord ends and the bulge,
                        ' with the direction taken from ArcDirFromBulge. Its Clockwise flag sets
                        ' the rot attribute.
                        Using Arc As CircularArc3d = CircularArcBy.ChordBulge(VtxBeg.To2D.To3D, VtxEnd.To2D.To3D, VtxBlg, ExtCircularArc.ArcDirFromBulge(VtxBlg))
                            SW.WriteLine(StrDup(8, " ") & "<Curve rot='" & IIf(Arc.Clockwise, "cw", "ccw") & "' radius='" & Arc.Radius.ToString(System.Globalization.CultureInfo.InvariantCulture) & "' crvType='arc'>")
                            SW.WriteLine(StrDup(10, " ") & "<Start>" & VtxBeg.Y.ToString("F8", System.Globalization.CultureInfo.InvariantCulture) & " " & VtxBeg.X.ToString("F8", System.Globalization.CultureInfo.InvariantCulture) & "</Start>")
                            SW.WriteLine(StrDup(10, " ") & "<Center>" & Arc.Center.Y.ToString("F8", System.Globalization.CultureInfo.InvariantCulture) & " " & Arc.Center.X.ToString("F8", System.Globalization.CultureInfo.InvariantCulture) & "</Center>")
                            SW.WriteLine(StrDup(10, " ") & "<End>" & VtxEnd.Y.ToString("F8", System.Globalization.CultureInfo.InvariantCulture) & " " & VtxEnd.X.ToString("F8", System.Globalization.CultureInfo.InvariantCulture) & "</End>")
                            SW.WriteLine(StrDup(8, " ") & "</Curve>")
                        End Using
                    End If
                Next
                SW.WriteLine(StrDup(6, " ") & "</CoordGeom>")
                ' The profile is written only when there is exactly one PVI per vertex. Each PVI
                ' is written as its X then Y value.
                If PviLst IsNot Nothing AndAlso PviLst.Count = VtxLst.Count Then
                    SW.WriteLine(StrDup(4, " ") & "<Profile name='" & System.Security.SecurityElement.Escape(AliNam) & "'>")
                    SW.WriteLine(StrDup(6, " ") & "<ProfAlign name='PVI List - " & System.Security.SecurityElement.Escape(AliNam) & "'>")
                    For Each PviPnt As Point2d In PviLst
                        SW.WriteLine(StrDup(8, " ") & "<PVI>" & PviPnt.X.ToString(System.Globalization.CultureInfo.InvariantCulture) & " " & PviPnt.Y.ToString(System.Globalization.CultureInfo.InvariantCulture) & "</PVI>")
                    Next
                    SW.WriteLine(StrDup(6, " ") & "</ProfAlign>")
                    SW.WriteLine(StrDup(4, " ") & "</Profile>")
                End If
                SW.WriteLine(StrDup(4, " ") & "</Alignment>")
                SW.WriteLine(StrDup(2, " ") & "</Alignments>")
                SW.WriteLine("</LandXML>")
                SW.Close()
            End Using
            Tr.Commit()
        End Using

    End Sub

End Module
