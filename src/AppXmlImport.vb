' Imports a LandXML file into the active drawing from a dialog whose check boxes choose which
' element groups to bring in: survey points and point groups, alignments, pipe networks, parcels,
' plan features, and surfaces with their breaklines, boundaries, contours and data points.
' Accept_Click loads the file and registers the root namespace for XPath. It then walks each
' selected section in a fixed order inside one transaction on the active database, turning
' coordinate geometry into polylines and passing points, alignments, networks, parcels and TINs to
' the program's registries. Points are read before parcels because parcel geometry can refer to
' points by name. The load and closing handlers read and write the same option keys, so choices
' carry over between sessions.
Imports System.IO
Imports System.Xml

Imports Teigha.DatabaseServices
Imports Teigha.Geometry
Imports DotNetSupp

''' <summary>
''' Dialog that drives the import. Its toggles and layer boxes decide what Accept_Click creates and
''' on which layers, and they are stored under the registry section named by ObjKey.
''' </summary>
Public Class AppXmlImport
    ''' <summary>
    ''' True until MainForm_Load has restored the settings and filled the layer lists, then set to
    ''' False at the end of that handler.
    ''' </summary>
    Dim IsInit As Boolean = True
    ''' <summary>
    ''' Used both as the registry subkey for the saved options and as the help topic passed to
    ''' ShowHelp, so changing it orphans the stored settings.
    ''' </summary>
    Dim ObjKey As String = "DwgXmlImp"

    '
    Private Sub Accept_Click(ByVal sender As System.Object,
                             ByVal e As System.EventArgs) Handles Accept.Click

        ' Accept_Click does all the work. The path must pass the string check and exist on disk,
        ' otherwise only a message is shown and the dialog stays open. Every database change is
        ' made inside the one transaction below and committed at the end. If any step throws
        ' before Commit, the Using block disposes the transaction uncommitted, which discards the
        ' entities it added.
        If GenStrings.IsValid(FilNam.Text) AndAlso File.Exists(FilNam.Text) Then
            '
            If PipTog.Checked Then SupExtEditor.WipeoutFrames(SupExtEditor.ActEdt(), False)
            '
            Dim StrTim As Date = Now()
            ' The prompt is echoed without the elapsed time here and printed again with the time
            ' once the import has finished.
            SupExtEditor.EchoString(SupExtEditor.ActEdt(), "DS> Importing LandXML File ... ", False)
            ' Lets the editor repaint the prompt before the possibly long parse and drawing work
            ' blocks the UI thread.
            GenSystem.DoEvents()
            '
            Using MTrns As Transaction = SupExtDatabase.ActDbs().TransactionManager.StartTransaction()
                '
                Dim MblkTbl As BlockTableRecord =
                    SupExtDatabase.ModelSpace(SupExtDatabase.ActDbs(), OpenMode.ForWrite)
                '
                Dim XmlDocument As XmlDocument = New XmlDocument()
                ' With no resolver, XmlDocument does not fetch external DTDs or entities
                ' referenced by the file while loading it.
                XmlDocument.XmlResolver = Nothing
                XmlDocument.Load(FilNam.Text)
                ' Merges adjacent text nodes, so InnerText reads below see each coordinate list as
                ' a single text node.
                XmlDocument.Normalize()
                '
                Dim MainNode As XmlElement = XmlDocument.DocumentElement
                '
                Const LxmlNs As String = "lx"
                ' LandXML elements sit in the root's default namespace. XPath 1.0 cannot match
                ' default-namespace elements without a prefix, so the root's namespace URI is
                ' bound to "lx" and every query below uses that prefix.
                Dim [NameSpace] As XmlNamespaceManager = New XmlNamespaceManager(XmlDocument.NameTable)
                [NameSpace].AddNamespace(LxmlNs, XmlDocument.DocumentElement.NamespaceURI)

                ' Scale applied to structure and pipe diameters. It stays 1 when the file has no
                ' Units element.
                Dim UniSca As Double = 1
                Dim LinUni As String
                Dim UnisLst As XmlNodeList = MainNode.SelectNodes(".//" & LxmlNs & ":Units", [NameSpace])

                If UnisLst.Count > 0 Then
                    ' Only the first child of the first Units element is read. Its linearUnit
                    ' attribute is required here, while a missing diameterUnit falls back to an
                    ' empty string before UnitValue converts it.
                    Dim UniNod As XmlNode = UnisLst(0).FirstChild
                    '
                    LinUni = UniNod.Attributes.GetNamedItem("linearUnit").Value
                    '
                    UniSca = SupExtUnits.UnitScale(SupExtUnits.UnitValue(SupExtXmlFile.TryFetch(UniNod.Attributes, "diameterUnit", "")),
                                                   SupExtUnits.UnitValue(LinUni))
                End If

                ' FilApp stays empty unless an Application element with attributes exists. Its
                ' desc value later chooses how plan-feature arcs get their bulge.
                Dim FilApp As String = ""
                Dim AppNod As XmlNode = MainNode.SelectNodes(".//" & LxmlNs & ":Application", [NameSpace])(0)
                '
                If AppNod IsNot Nothing AndAlso AppNod.Attributes.Count > 0 Then
                    '
                    FilApp = SupExtXmlFile.TryFetch(AppNod.Attributes, "desc", "")
                    Dim FilVrs As String = SupExtXmlFile.TryFetch(AppNod.Attributes, "version", "")
                End If
                '
                Dim PntLst As New List(Of SurveyPoint)
                ' The point list is built whenever parcels are requested, even if points are not
                ' imported. Parcel segments that carry pntRef instead of coordinates are resolved
                ' against this list.
                If PntTog.Checked OrElse ParTog.Checked Then
                    Dim PntGrp As New Dictionary(Of String, List(Of String))
                    '
                    Dim PgpNod As XmlNodeList = MainNode.SelectNodes(".//" & LxmlNs & ":CgPoints", [NameSpace])
                    For Each IteNod As XmlNode In PgpNod

                        ' Unlike most queries here, this one matches only direct CgPoint children
                        ' of each CgPoints element, not deeper descendants.
                        Dim PntNod As XmlNodeList = IteNod.SelectNodes(LxmlNs & ":CgPoint", [NameSpace])

                        For Each IntNod As XmlNode In PntNod

                            ' A CgPoint with empty text is a group membership entry. It names an
                            ' existing point through pntRef, and its parent CgPoints name is the
                            ' group. A CgPoint with text is a point definition.
                            If GenStrings.IsInvalid(IntNod.InnerText) Then
                                '
                                Dim GrpNam As String = IntNod.ParentNode.Attributes("name").InnerText
                                Dim CgfNam As String = IntNod.Attributes("pntRef").Value

                                ' The first reference to a group creates its list holding that
                                ' point name. Later references append, so a name listed twice in a
                                ' group appears twice.
                                If Not PntGrp.ContainsKey(GrpNam) Then
                                    '
                                    PntGrp.Add(GrpNam, New List(Of String)({CgfNam}))
                                Else
                                    PntGrp(GrpNam).Add(CgfNam)
                                End If
                            Else
                                '
                                Dim PntObj As New SurveyPoint
                                ' The text is parsed in northing, easting, elevation order. The
                                ' assignments below show the returned point carries northing in Y
                                ' and easting in X, for example "5000 2000 12" gives Northing
                                ' 5000, Easting 2000, Elevation 12.
                                Dim PntVal As Point3d = SupExtPoint3d.Str2P3D(IntNod.InnerText, "NEZ")
                                '
                                PntObj.Point = IntNod.Attributes.GetNamedItem("name").Value
                                PntObj.Northing = PntVal.Y
                                PntObj.Easting = PntVal.X
                                PntObj.Elevation = PntVal.Z

                                ' A point without a code attribute makes GetNamedItem return
                                ' Nothing, and reading Value then throws. The catch swallows that
                                ' and leaves both descriptions at their defaults.
                                Try
                                    '
                                    PntObj.RawDescription =
                                        IntNod.Attributes.GetNamedItem("code").Value
                                    PntObj.FullDescription = PntObj.RawDescription
                                Catch ex As System.Exception
                                End Try

                                ' Every imported point takes the layer typed in the dialog,
                                ' whether or not that layer exists yet.
                                PntObj.Layer = PntLay.Text
                                PntLst.Add(PntObj)
                            End If
                        Next
                    Next
                    '
                    If PntTog.Checked Then Call Points.Add(PntLst, False, "")
                    '
                    If PntTog.Checked AndAlso PntGrp.Count > 0 Then
                        '
                        For Each CpgPnk In PntGrp
                            ' Each group is created before its member names are attached. This
                            ' runs after Points.Add, so the referenced points have already been
                            ' added.
                            Call Points.GroupAdd(CpgPnk.Key)
                            Call Points.GroupPointsAdd(CpgPnk.Key, CpgPnk.Value)
                        Next
                    End If
                End If
                '
                If AliTog.Checked Then
                    ' Ensures the alignment layer exists and gets its id once, before any
                    ' alignment polylines are made.
                    Dim AliLid As ObjectId = SupExtDatabase.LayerAdd(SupExtDatabase.ActDbs, AliLay.Text, -1)
                    ' Upper-cased names of alignments already in the drawing. The list grows as
                    ' alignments are imported, so name clashes are checked case-insensitively
                    ' against both the drawing and earlier entries in the file.
                    Dim AliLst As List(Of String) = DotNetSupp.GenStrings.ToUpper(Alignments.GetList)
                    '
                    Dim AliNod As XmlNodeList = MainNode.SelectNodes(".//" & LxmlNs & ":Alignments", [NameSpace])
                    For Each IteNod As XmlNode In AliNod

                        Dim AliElm As XmlNodeList = IteNod.SelectNodes(".//" & LxmlNs & ":Alignment", [NameSpace])

                        For Each IteElm As XmlNode In AliElm

                            ' Vertices of one alignment. Each gets the bulge of the segment that
                            ' starts at it, ready to copy into a lightweight polyline.
                            Dim AliVrt As New List(Of Vertex3d)
                            '
                            Dim CooGeo As XmlNode = IteElm.SelectSingleNode(".//" & LxmlNs & ":CoordGeom", [NameSpace])
                            '
                            For Each CooNod As XmlNode In CooGeo.ChildNodes

                                ' Line segments and unrecognised rot values keep bulge 0, giving a
                                ' straight polyline segment.
                                Dim CgmBlg As Double = 0
                                Dim CgmBeg As XmlNode = CooNod.SelectNodes(".//" & LxmlNs & ":Start", [NameSpace])(0)
                                Dim CgmEnd As XmlNode = CooNod.SelectNodes(".//" & LxmlNs & ":End", [NameSpace])(0)
                                ' Start and End text is read as northing then easting. Every
                                ' segment element is expected to have both children, since element
                                ' (0) of an empty result is Nothing.
                                Dim P1Vtx As Point3d = SupExtPoint3d.Str2P3D(CgmBeg.InnerText, "NE")
                                Dim P2Vtx As Point3d = SupExtPoint3d.Str2P3D(CgmEnd.InnerText, "NE")

                                ' Only Curve elements get a bulge. Every other child of CoordGeom,
                                ' such as Line, is drawn straight between its Start and End.
                                If CooNod.Name = "Curve" Then

                                    Dim CgmCen As XmlNode = CooNod.SelectNodes(".//" & LxmlNs & ":Center", [NameSpace])(0)
                                    ' The arc is built from start, center and end. BulgeFactor
                                    ' supplies the size of the bulge, and rot alone decides the
                                    ' sign.
                                    Dim CccObj As CircularArc3d = CircularArcBy.CenterEnds(P1Vtx, SupExtPoint3d.Str2P3D(CgmCen.InnerText, "NE"), P2Vtx)
                                    Dim RotDir As String = CooNod.Attributes("rot").InnerText

                                    ' Clockwise arcs get a negative bulge and counter-clockwise
                                    ' arcs a positive one, whatever sign BulgeFactor returns. For
                                    ' example, a factor of 0.5 with rot "cw" gives -0.5, and with
                                    ' "ccw" gives 0.5.
                                    If RotDir = "cw" Then

                                        CgmBlg = 0 - Math.Abs(ExtCircularArc.BulgeFactor(CccObj))

                                    ElseIf RotDir = "ccw" Then

                                        CgmBlg = 0 + Math.Abs(ExtCircularArc.BulgeFactor(CccObj))
                                    End If
                                End If

                                ' The first segment adds both its start and its end, and every
                                ' later segment adds only its end, so segments are assumed to join
                                ' end to start. For Line A→B then Curve B→C the list becomes A, B
                                ' after the first segment and A, B, C after the second.
                                If AliVrt.Count = 0 Then
                                    Dim Vt1Obj As New Vertex3d
                                    Vt1Obj.Point = P1Vtx
                                    AliVrt.Add(Vt1Obj)
                                End If

                                Dim Vt2Obj As New Vertex3d
                                Vt2Obj.Point = P2Vtx
                                AliVrt.Add(Vt2Obj)
                                ' A polyline bulge describes the segment leaving a vertex, so it
                                ' goes on the segment's start, the second-to-last entry. In the A,
                                ' B, C example, B gets the curve's bulge and A keeps 0.
                                AliVrt(AliVrt.Count - 2).Bulge = CgmBlg
                            Next

                            Dim AliObj As New Polyline
                            AliObj.SetDatabaseDefaults()
                            AliObj.LayerId = AliLid

                            ' Vertices are copied in order with To2D, which drops elevation, and
                            ' zero start and end widths. Alignment polylines are never closed.
                            For VtxIdx As Integer = 0 To AliVrt.Count - 1

                                Dim V2dLoc As Point3d = AliVrt(VtxIdx).Point
                                Dim V2dBlg As Double = AliVrt(VtxIdx).Bulge
                                AliObj.AddVertexAt(VtxIdx, SupExtPoint3d.To2D(V2dLoc), V2dBlg, 0, 0)
                            Next

                            ' The polyline must be appended to model space and registered with the
                            ' transaction before its ObjectId is valid for the HorOid stored
                            ' below.
                            MblkTbl.AppendEntity(AliObj)
                            MTrns.AddNewlyCreatedDBObject(AliObj, True)
                            '
                            Dim AliInf As Alignments.AlignInfo
                            ' A name already present, ignoring case, is replaced by a key from
                            ' GenDateTime.DateTimeKey, so the new alignment never overwrites an
                            ' existing record. The name and desc attributes are both required
                            ' here.
                            Dim OptNam As String = IteElm.Attributes.GetNamedItem("name").Value
                            '
                            AliInf.AliNam = IIf(AliLst.Contains(OptNam.ToUpper), GenDateTime.DateTimeKey(Nothing), OptNam)
                            AliInf.AliDes = IteElm.Attributes.GetNamedItem("desc").Value
                            AliInf.BegSta = GenStrings.ToDouble(IteElm.Attributes.GetNamedItem("staStart").Value)
                            AliInf.HorOid = AliObj.ObjectId
                            '
                            Call Alignments.SetInfo(AliInf)

                            ' The file's own name is recorded, not the substitute key, so a later
                            ' alignment in the file with the same name is also renamed.
                            AliLst.Add(OptNam.ToUpper)
                        Next
                    Next
                End If
                '
                If PipTog.Checked Then
                    '
                    Dim NtwNod As XmlNodeList = MainNode.SelectNodes(".//" & LxmlNs & ":PipeNetworks", [NameSpace])
                    For Each IteNod As XmlNode In NtwNod
                        '
                        Dim PipLst As XmlNodeList = IteNod.SelectNodes(".//" & LxmlNs & ":PipeNetwork", [NameSpace])
                        '
                        For Each IteLst As XmlNode In PipLst

                            ' Each network needs a name attribute. desc and alignmentRef are
                            ' optional and default to empty strings.
                            Dim NtwNam As String = IteLst.Attributes.GetNamedItem("name").Value
                            Dim NtwDes As String = SupExtXmlFile.TryFetch(IteLst.Attributes, "desc", "")
                            Dim AlgRef As String = SupExtXmlFile.TryFetch(IteLst.Attributes, "alignmentRef", "")
                            ' A network is built only when it has both a Structs and a Pipes
                            ' element. Otherwise it is skipped without creating a network or
                            ' layers.
                            Dim StrNod As XmlNode = IteLst.SelectSingleNode(".//" & LxmlNs & ":Structs", [NameSpace])
                            Dim PipNod As XmlNode = IteLst.SelectSingleNode(".//" & LxmlNs & ":Pipes", [NameSpace])
                            '
                            If StrNod IsNot Nothing AndAlso PipNod IsNot Nothing Then

                                ' Structures and pipes are keyed by name. A duplicate name in the
                                ' file makes Dictionary.Add throw, which aborts the whole import.
                                Dim NetStr As New Dictionary(Of String, NetStructure)
                                Dim NetPip As New Dictionary(Of String, NetPipe)
                                ' Both layers are ensured per network, before any structure or
                                ' pipe is drawn on them.
                                Dim StrLid As ObjectId = SupExtDatabase.LayerAdd(SupExtDatabase.ActDbs, StrLay.Text, -1)
                                Dim PipLid As ObjectId = SupExtDatabase.LayerAdd(SupExtDatabase.ActDbs, PipLay.Text, -1)
                                ' The network must exist first, because every structure and pipe
                                ' below is added under NetOid.
                                Dim NetOid As ObjectId = ComPipes.NetworkAdd(NtwNam)
                                '
                                For Each JunStr As XmlNode In StrNod
                                    '
                                    Dim StrObj As New NetStructure
                                    '
                                    StrObj.StrNam = JunStr.Attributes.GetNamedItem("name").Value
                                    ' name and elevSump are required on every structure, while
                                    ' desc is optional.
                                    StrObj.StrDes = SupExtXmlFile.TryFetch(JunStr.Attributes, "desc", "")
                                    StrObj.SmpElv = JunStr.Attributes.GetNamedItem("elevSump").Value
                                    '
                                    Dim JunCir As XmlNode = JunStr.SelectNodes(".//" & LxmlNs & ":CircStruct", [NameSpace])(0)
                                    '
                                    If JunCir IsNot Nothing Then
                                        '
                                        Dim CirCen As XmlNode = JunStr.SelectNodes(".//" & LxmlNs & ":Center", [NameSpace])(0)
                                        ' The Center text is split on single spaces, with northing
                                        ' first. For "5000.0 2000.0" the rim location becomes
                                        ' Point2d(2000.0, 5000.0), with easting as X. Only
                                        ' structures with a CircStruct child get a location and
                                        ' diameter.
                                        Dim CirPnt As List(Of String) = New List(Of String)(CirCen.InnerText.Trim.Split(New Char() {" "c}))
                                        StrObj.RimLoc = New Point2d(GenStrings.ToDouble(CirPnt(1)), GenStrings.ToDouble(CirPnt(0)))
                                        '
                                        StrObj.RimElv = JunStr.Attributes.GetNamedItem("elevRim").Value
                                        StrObj.StrMat = SupExtXmlFile.TryFetch(JunCir.Attributes, "material", "")
                                        ' Diameter is multiplied by the unit scale, while
                                        ' thickness is stored unscaled.
                                        StrObj.StrDia = JunCir.Attributes.GetNamedItem("diameter").Value * UniSca
                                        StrObj.StrThk = JunCir.Attributes.GetNamedItem("thickness").Value
                                        ' Structures without a CircStruct keep the default type
                                        ' name, location and sizes of a new NetStructure.
                                        StrObj.TypNam = "Cylinder"
                                        '
                                    End If
                                    '
                                    '
                                    Dim InvLst As XmlNodeList = JunStr.SelectNodes(".//" & LxmlNs & ":Invert", [NameSpace])
                                    '
                                    For Each InvNod As XmlNode In InvLst
                                        '
                                        Dim FloDir As String = InvNod.Attributes.GetNamedItem("flowDir").Value
                                        '
                                        If FloDir = "in" Then
                                            '
                                            StrObj.InvInn = InvNod.Attributes.GetNamedItem("elev").Value
                                        ElseIf FloDir = "out" Then
                                            '
                                            StrObj.InvOut = InvNod.Attributes.GetNamedItem("elev").Value
                                        End If
                                        '
                                    Next
                                    '
                                    NetStr.Add(StrObj.StrNam, StrObj)
                                    '
                                Next
                                '
                                For Each JunPip As XmlNode In PipNod

                                    ' Pipes are read after every structure is in NetStr, since
                                    ' each pipe copies geometry and elevations from the structures
                                    ' at its ends.
                                    Dim PipObj As New NetPipe
                                    '
                                    PipObj.PipNam = JunPip.Attributes.GetNamedItem("name").Value
                                    PipObj.PipDes = SupExtXmlFile.TryFetch(JunPip.Attributes, "desc", "")
                                    PipObj.BegStr = JunPip.Attributes.GetNamedItem("refStart").Value
                                    PipObj.EndStr = JunPip.Attributes.GetNamedItem("refEnd").Value
                                    '
                                    Dim BegStr As NetStructure = NetStr(PipObj.BegStr)
                                    ' refStart and refEnd must name structures in the same
                                    ' network. A missing name throws KeyNotFoundException.
                                    Dim EndStr As NetStructure = NetStr(PipObj.EndStr)
                                    '
                                    PipObj.BegPnt = BegStr.RimLoc
                                    ' A pipe starts at its start structure's outlet invert and
                                    ' ends at its end structure's inlet invert. Each structure
                                    ' keeps only the last Invert of each flowDir, so for a
                                    ' structure with two "in" inverts at 10.2 and 10.0, the pipes
                                    ' ending there use 10.0.
                                    PipObj.BegElv = BegStr.InvOut
                                    PipObj.EndPnt = EndStr.RimLoc
                                    PipObj.EndElv = EndStr.InvInn
                                    '
                                    If JunPip.SelectNodes(".//" & LxmlNs & ":CircPipe", [NameSpace]).Count > 0 Then
                                        '
                                        PipObj.TypNam = "Cylinder"
                                        '
                                        Dim CirPip As XmlNode = JunPip.SelectNodes(".//" & LxmlNs & ":CircPipe", [NameSpace])(0)
                                        ' As for structures, only the diameter is scaled by
                                        ' UniSca. Pipes without a CircPipe keep NetPipe defaults.
                                        PipObj.PipSiz = CirPip.Attributes.GetNamedItem("diameter").Value * UniSca
                                        PipObj.PipMat = SupExtXmlFile.TryFetch(CirPip.Attributes, "material", "")
                                        PipObj.PipThk = CirPip.Attributes.GetNamedItem("thickness").Value
                                    End If
                                    '
                                    NetPip.Add(PipObj.PipNam, PipObj)
                                Next
                                '
                                Dim StrOid As New Dictionary(Of String, ObjectId)
                                ' Maps from name to the created drawing object, filled only for
                                ' objects that were actually created.
                                Dim PipOid As New Dictionary(Of String, ObjectId)
                                '
                                For Each NtsElm As KeyValuePair(Of String, NetStructure) In NetStr
                                    '
                                    Dim StrObj As NetStructure = NtsElm.Value
                                    ' All structures are drawn before any pipe, so the pipe loop
                                    ' can look up the ObjectId of each pipe's end structures.
                                    Dim RetOid As ObjectId = ComPipes.StructureAdd2D(NetOid, StrObj, ObjectId.Null)
                                    '
                                    Dim StrEnt As Entity = RetOid.GetObject(OpenMode.ForWrite)
                                    ' The structure is moved to the dialog's structure layer after
                                    ' creation, whatever layer StructureAdd2D gave it.
                                    StrEnt.LayerId = StrLid
                                    StrObj.StrOid = StrEnt.ObjectId
                                    StrOid.Add(StrObj.StrNam, StrEnt.ObjectId)
                                Next
                                '
                                For Each NtpElm As KeyValuePair(Of String, NetPipe) In NetPip
                                    '
                                    Dim PipObj As NetPipe = NtpElm.Value
                                    ' The end structure ids are attached before the pipe is
                                    ' created, so PipeAdd2D receives the link to both ends.
                                    PipObj.BegOid = StrOid(PipObj.BegStr)
                                    PipObj.EndOid = StrOid(PipObj.EndStr)
                                    ' When PipeAdd2D returns an invalid id, the pipe is skipped
                                    ' and left out of PipOid. A valid id is opened as an Mline to
                                    ' set its layer.
                                    Dim RetOid As ObjectId = ComPipes.PipeAdd2D(NetOid, PipObj, ObjectId.Null)
                                    '
                                    If RetOid.IsValid Then
                                        '
                                        Dim PipMln As Mline = RetOid.GetObject(OpenMode.ForWrite)
                                        PipMln.LayerId = PipLid
                                        PipObj.PipOid = PipMln.ObjectId
                                        PipOid.Add(PipObj.PipNam, PipMln.ObjectId)
                                    End If
                                Next
                                '
                                If StrOid.Count > 0 AndAlso PipOid.Count > 0 Then

                                    ' Structures are moved above the pipes in draw order, but only
                                    ' when at least one structure and one pipe were created.
                                    SupExtBlockRec.MoveToTop(MblkTbl, SupExtDictionary.ToList(StrOid))
                                End If
                            End If
                            '
                        Next

                    Next
                    '
                End If
                '
                If ParTog.Checked Then
                    ' Existing parcel names, upper-cased so a clash is detected regardless of
                    ' case. ParNam grows as parcels are imported.
                    Dim ParLst As List(Of String) = Parcels.List()
                    Dim ParNam As List(Of String) = DotNetSupp.GenStrings.ToUpper(ParLst)
                    ' The parcel layer holds both the boundary polylines and their labels.
                    Dim ParLid As ObjectId = SupExtDatabase.LayerAdd(SupExtDatabase.ActDbs, ParLay.Text, -1)
                    Dim FamNod As XmlNodeList = MainNode.SelectNodes(".//" & LxmlNs & ":Parcels", [NameSpace])
                    '
                    For Each IteNod As XmlNode In FamNod

                        ' A Parcels element without a name gives an empty family name. That prefix
                        ' is still joined with a space to each parcel name.
                        Dim FmyNam As String = SupExtXmlFile.TryFetch(IteNod.Attributes, "name", "")
                        Dim ParNod As XmlNodeList = IteNod.SelectNodes(".//" & LxmlNs & ":Parcel", [NameSpace])

                        For Each IteElm As XmlNode In ParNod
                            '
                            Dim AliVrt As New List(Of Vertex3d)
                            ' Each Parcel must have a CoordGeom, since its children are walked
                            ' without a null check.
                            Dim CooGeo As XmlNode = IteElm.SelectSingleNode(".//" & LxmlNs & ":CoordGeom", [NameSpace])
                            '
                            For Each CooNod As XmlNode In CooGeo.ChildNodes

                                Dim CgmBlg As Double = 0
                                Dim CgmBeg As XmlNode = CooNod.SelectNodes(".//" & LxmlNs & ":Start", [NameSpace])(0)
                                Dim CgmEnd As XmlNode = CooNod.SelectNodes(".//" & LxmlNs & ":End", [NameSpace])(0)
                                ' Parcel segments may carry coordinates as text or only a pntRef.
                                ' In the second case the parse does not give a valid point, which
                                ' triggers the lookup below.
                                Dim P1Vtx As Point3d = SupExtPoint3d.Str2P3D(CgmBeg.InnerText, "NE")
                                Dim P2Vtx As Point3d = SupExtPoint3d.Str2P3D(CgmEnd.InnerText, "NE")
                                '
                                If Not SupExtPoint3d.IsValid(P1Vtx) AndAlso Not SupExtPoint3d.IsValid(P2Vtx) Then
                                    '
                                    For Each IntNod As XmlNode In CooNod.ChildNodes
                                        '
                                        If IntNod.Name = "Start" Then
                                            ' Reached only when neither Start nor End parsed to a
                                            ' valid point. Each end is then taken from the point
                                            ' in PntLst whose name matches pntRef, so this works
                                            ' only when the referenced CgPoints were read earlier
                                            ' in this run.
                                            Dim StrRef As String = IntNod.Attributes.GetNamedItem("pntRef").Value
                                            Dim StrIdx As Integer = PointList.IndexOf(PntLst, StrRef)
                                            P1Vtx = PntLst(StrIdx).Location
                                        ElseIf IntNod.Name = "End" Then
                                            Dim EndRef As String = IntNod.Attributes.GetNamedItem("pntRef").Value
                                            Dim EndIdx As Integer = PointList.IndexOf(PntLst, EndRef)
                                            P2Vtx = PntLst(EndIdx).Location
                                        End If
                                    Next
                                End If

                                ' Arcs get their bulge exactly as for alignments: the size comes
                                ' from BulgeFactor and the sign from rot.
                                If CooNod.Name = "Curve" Then

                                    Dim CgmCen As XmlNode = CooNod.SelectNodes(".//" & LxmlNs & ":Center", [NameSpace])(0)
                                    Dim CccObj As CircularArc3d = CircularArcBy.CenterEnds(P1Vtx, SupExtPoint3d.Str2P3D(CgmCen.InnerText, "NE"), P2Vtx)
                                    Dim RotDir As String = CooNod.Attributes("rot").InnerText

                                    If RotDir = "cw" Then

                                        CgmBlg = 0 - Math.Abs(ExtCircularArc.BulgeFactor(CccObj))

                                    ElseIf RotDir = "ccw" Then

                                        CgmBlg = 0 + Math.Abs(ExtCircularArc.BulgeFactor(CccObj))
                                    End If
                                End If

                                ' The vertex list follows the same rule as for alignments: the
                                ' first segment adds both ends, later segments add only their
                                ' ends, and each bulge goes on its segment's start vertex.
                                If AliVrt.Count = 0 Then
                                    Dim Vt1Obj As New Vertex3d
                                    Vt1Obj.Point = P1Vtx
                                    AliVrt.Add(Vt1Obj)
                                End If

                                Dim Vt2Obj As New Vertex3d
                                Vt2Obj.Point = P2Vtx
                                AliVrt.Add(Vt2Obj)
                                AliVrt(AliVrt.Count - 2).Bulge = CgmBlg
                            Next
                            '
                            Dim ParObj As New Polyline
                            ParObj.SetDatabaseDefaults()
                            ParObj.LayerId = ParLid
                            '
                            For VtxIdx As Integer = 0 To AliVrt.Count - 1
                                '
                                Dim V2dLoc As Point3d = AliVrt(VtxIdx).Point
                                Dim V2dBlg As Double = AliVrt(VtxIdx).Bulge
                                ParObj.AddVertexAt(VtxIdx, SupExtPoint3d.To2D(V2dLoc), V2dBlg, 0, 0)
                            Next

                            ' A ring whose last vertex repeats the first is turned into a closed
                            ' polyline. For A, B, C, D, A, the fifth vertex is removed and Closed
                            ' draws D→A with the bulge stored on D.
                            If ParObj.EndPoint.Equals(ParObj.StartPoint) Then
                                '
                                ParObj.RemoveVertexAt(ParObj.NumberOfVertices - 1)
                                ParObj.Closed = True
                            End If

                            ' Appended before its ObjectId is passed to the parcel registry and
                            ' before SupExtCurve.Points reads it for the label position.
                            MblkTbl.AppendEntity(ParObj)
                            MTrns.AddNewlyCreatedDBObject(ParObj, True)
                            '
                            Dim OptNam As String = IteElm.Attributes.GetNamedItem("name").Value
                            ' The stored name is family name, a space, then the parcel name. If
                            ' "family parcel" already exists ignoring case, the parcel part
                            ' becomes a date-time key: a family "Lots" with an existing "LOTS 12"
                            ' gives "Lots " plus the key. The final name is then added to ParNam
                            ' for later clashes.
                            OptNam = FmyNam & " " & IIf(ParNam.Contains((FmyNam & " " & OptNam).ToUpper), GenDateTime.DateTimeKey(Nothing), OptNam)
                            Dim OptDes As String = SupExtXmlFile.TryFetch(IteElm.Attributes, "desc", "")
                            ' The parcel record is created first, then the polyline and later the
                            ' label are attached to it by the same name.
                            Parcels.AddByName(OptNam, OptDes)
                            Parcels.ObjectAdd(OptNam, ParObj.ObjectId)
                            '
                            Dim PtMText As New MText()
                            PtMText.SetDatabaseDefaults()
                            PtMText.LayerId = ParLid
                            PtMText.Attachment = AttachmentPoint.MiddleCenter
                            ' The label is centred on a point from the polyline's vertices,
                            ' computed with the AlwaysInside option.
                            PtMText.Location = SupExtPoint3d.Centroid(SupExtCurve.Points(ParObj), SupExtPoint3d.CentroidMethod.AlwaysInside)
                            ' The label shows the name on the first line and the description,
                            ' possibly empty, on the second.
                            PtMText.Contents = OptNam & vbCrLf & OptDes
                            MblkTbl.AppendEntity(PtMText)
                            MTrns.AddNewlyCreatedDBObject(PtMText, True)
                            Parcels.ObjectAdd(OptNam, PtMText.ObjectId)
                            '
                            ParNam.Add(OptNam.ToUpper)
                        Next
                        '
                    Next
                End If
                '
                If FeaTog.Checked Then
                    ' Plan features become plain polylines on one layer and are not registered
                    ' anywhere else.
                    Dim FeaNod As XmlNodeList = MainNode.SelectNodes(".//" & LxmlNs & ":PlanFeatures", [NameSpace])
                    Dim FeaLid As ObjectId = SupExtDatabase.LayerAdd(SupExtDatabase.ActDbs, FeaLay.Text, -1)

                    For Each IteNod As XmlNode In FeaNod

                        Dim FmyNam As String = SupExtXmlFile.TryFetch(IteNod.Attributes, "name", "")
                        Dim FeaLst As XmlNodeList = IteNod.SelectNodes(".//" & LxmlNs & ":PlanFeature", [NameSpace])

                        For Each IteElm As XmlNode In FeaLst
                            '
                            Dim AliVrt As New List(Of Vertex3d)
                            ' As with parcels, every PlanFeature needs a CoordGeom child.
                            Dim CooGeo As XmlNode = IteElm.SelectSingleNode(".//" & LxmlNs & ":CoordGeom", [NameSpace])
                            '
                            For Each CooNod As XmlNode In CooGeo.ChildNodes

                                Dim CgmBlg As Double = 0
                                Dim CgmBeg As XmlNode = CooNod.SelectNodes(".//" & LxmlNs & ":Start", [NameSpace])(0)
                                Dim CgmEnd As XmlNode = CooNod.SelectNodes(".//" & LxmlNs & ":End", [NameSpace])(0)
                                Dim P1Vtx As Point3d = SupExtPoint3d.Str2P3D(CgmBeg.InnerText, "NE")
                                Dim P2Vtx As Point3d = SupExtPoint3d.Str2P3D(CgmEnd.InnerText, "NE")
                                '
                                If CooNod.Name = "Curve" Then

                                    ' The arc method depends on the desc value of the file's
                                    ' Application element read earlier. For the one value tested
                                    ' here, the sign of the bulge is taken from BulgeFactor
                                    ' instead of from rot.
                                    If FilApp = "Civil 3D" Then

                                        Dim CgmCen As XmlNode = CooNod.SelectNodes(".//" & LxmlNs & ":Center", [NameSpace])(0)
                                        ' In this branch the Center text is passed as the middle
                                        ' of the three points given to the CircularArc3d
                                        ' constructor, between start and end.
                                        Dim CccObj As CircularArc3d = New CircularArc3d(P1Vtx, SupExtPoint3d.Str2P3D(CgmCen.InnerText, "NE"), P2Vtx)
                                        CgmBlg = ExtCircularArc.BulgeFactor(CccObj)
                                    Else

                                        ' Files from any other application use the same
                                        ' centre-and-ends method as alignments and parcels, with
                                        ' the sign set by rot.
                                        Dim CgmCen As XmlNode = CooNod.SelectNodes(".//" & LxmlNs & ":Center", [NameSpace])(0)
                                        Dim CccObj As CircularArc3d = CircularArcBy.CenterEnds(P1Vtx, SupExtPoint3d.Str2P3D(CgmCen.InnerText, "NE"), P2Vtx)
                                        Dim RotDir As String = CooNod.Attributes("rot").InnerText

                                        If RotDir = "cw" Then

                                            CgmBlg = 0 - Math.Abs(ExtCircularArc.BulgeFactor(CccObj))

                                        ElseIf RotDir = "ccw" Then

                                            CgmBlg = 0 + Math.Abs(ExtCircularArc.BulgeFactor(CccObj))
                                        End If
                                    End If
                                End If

                                ' Vertices are accumulated as for alignments and parcels: both
                                ' ends of the first segment, then only each later end, and each
                                ' bulge on its segment's start vertex.
                                If AliVrt.Count = 0 Then

                                    Dim Vt1Obj As New Vertex3d
                                    Vt1Obj.Point = P1Vtx
                                    AliVrt.Add(Vt1Obj)
                                End If

                                Dim Vt2Obj As New Vertex3d
                                Vt2Obj.Point = P2Vtx
                                AliVrt.Add(Vt2Obj)
                                AliVrt(AliVrt.Count - 2).Bulge = CgmBlg
                            Next
                            '
                            Dim FeaObj As New Polyline
                            FeaObj.SetDatabaseDefaults()
                            FeaObj.LayerId = FeaLid

                            For VtxIdx As Integer = 0 To AliVrt.Count - 1
                                '
                                Dim V2dLoc As Point3d = AliVrt(VtxIdx).Point
                                Dim V2dBlg As Double = AliVrt(VtxIdx).Bulge
                                FeaObj.AddVertexAt(VtxIdx, SupExtPoint3d.To2D(V2dLoc), V2dBlg, 0, 0)
                            Next

                            ' A closed outline is handled as for parcels: the repeated last vertex
                            ' is dropped and the polyline is marked Closed.
                            If FeaObj.EndPoint.Equals(FeaObj.StartPoint) Then

                                FeaObj.RemoveVertexAt(FeaObj.NumberOfVertices - 1)
                                FeaObj.Closed = True
                            End If

                            MblkTbl.AppendEntity(FeaObj)
                            MTrns.AddNewlyCreatedDBObject(FeaObj, True)
                        Next

                    Next
                End If
                '
                If SurTog.Checked Then
                    ' Each Surface is handled in turn. A TIN definition builds a surface, and then
                    ' each checked sub-option adds its own drawing entities for that surface,
                    ' whether or not it is a TIN.
                    Dim SurNod As XmlNodeList = MainNode.SelectNodes(".//" & LxmlNs & ":Surfaces", [NameSpace])
                    '
                    For Each IteNod As XmlNode In SurNod

                        Dim SurLst As XmlNodeList = IteNod.SelectNodes(".//" & LxmlNs & ":Surface", [NameSpace])
                        '
                        For Each IteLst As XmlNode In SurLst

                            Dim SurNam As String = IteLst.Attributes.GetNamedItem("name").Value
                            Dim SurDes As String = SupExtXmlFile.TryFetch(IteLst.Attributes, "desc", "")
                            Dim DefNod As XmlNode = IteLst.SelectSingleNode(".//" & LxmlNs & ":Definition", [NameSpace])
                            ' Both Definition and Pnts are required, because DefNod is
                            ' dereferenced without a null check.
                            Dim PntNod As XmlNode = DefNod.SelectSingleNode(".//" & LxmlNs & ":Pnts", [NameSpace])
                            '
                            If DefNod.Attributes("surfType").Value = "TIN" Then
                                '
                                Dim PntIdx As Int32 = 0
                                Dim SrfPnt As New List(Of Point3d)
                                ' The file identifies points by id, while the triangle list needs
                                ' positions in SrfPnt. For Pnts with ids 5, 9 and 12 in that
                                ' order, the map is 5→0, 9→1 and 12→2.
                                Dim PntDic As New Dictionary(Of Int32, Int32)
                                '
                                For Each IntNod As XmlNode In PntNod
                                    ' The id attribute is converted implicitly to Int32. A
                                    ' repeated id makes PntDic.Add throw.
                                    PntIdx = IntNod.Attributes.GetNamedItem("id").Value
                                    SrfPnt.Add(SupExtPoint3d.Str2P3D(IntNod.InnerText, "NEZ"))
                                    PntDic.Add(PntIdx, SrfPnt.Count - 1)
                                Next
                                '
                                Dim TriTri As New List(Of TinSupport.TinTriangle)
                                ' Each child of Faces is one triangle whose text lists three point
                                ' ids separated by single spaces.
                                Dim TriNod As XmlNode = DefNod.SelectSingleNode(".//" & LxmlNs & ":Faces", [NameSpace])
                                '
                                For Each JunNod As XmlNode In TriNod
                                    '
                                    Dim TriIds As List(Of String) = New List(Of String)(JunNod.InnerText.Trim.Split(New Char() {" "c}))
                                    Dim TriObj As New TinSupport.TinTriangle
                                    ' Ids are translated through PntDic. With the map above, a
                                    ' face "12 5 9" becomes Id1=2, Id2=0, Id3=1. An id missing
                                    ' from Pnts throws KeyNotFoundException.
                                    TriObj.Id1 = PntDic(CInt(TriIds(0)))
                                    TriObj.Id2 = PntDic(CInt(TriIds(1)))
                                    TriObj.Id3 = PntDic(CInt(TriIds(2)))
                                    TriTri.Add(TriObj)
                                Next

                                ' Points are set before triangle ids because the ids index into
                                ' the point list. The surface is then flagged valid, saved under
                                ' the file's surface name, and only after that given its
                                ' drawables.
                                Dim NewTin As New TinSurface
                                '
                                With NewTin
                                    .Description = SurDes
                                    .SetPoints(SrfPnt)
                                    .SetTriangleIds(TriTri)
                                    .IsValid = True
                                    .ShowPrompt(False)
                                    .SaveTin(SurNam)
                                    .DoDrawables()
                                End With
                            End If
                            '
                            If BrkTog.Checked Then

                                ' Only the first Breaklines element under this Surface is used.
                                ' Each of its children is one breakline.
                                Dim BrkNod As XmlNode = IteLst.SelectSingleNode(".//" & LxmlNs & ":Breaklines", [NameSpace])

                                If BrkNod IsNot Nothing Then
                                    '
                                    Dim BrkLid As ObjectId = SupExtDatabase.LayerAdd(SupExtDatabase.ActDbs, BrkLay.Text, -1)
                                    '
                                    For Each BrkElm As XmlNode In BrkNod
                                        '
                                        Dim Points() As String = BrkElm.InnerText.Trim.Split(New Char() {" "c})
                                        ' The text is read as triples. For example, 9 tokens give
                                        ' UBound 8 and (8 + 1) / 3 = 3 points. The division is
                                        ' done in Double and rounded when stored in Int32.
                                        Dim PntCnt As Int32 = (UBound(Points) + 1) / 3
                                        Dim PlnPts As New List(Of Point3d)

                                        For PIdx As Int32 = 1 To PntCnt
                                            '
                                            Dim PntY As Double = Points(PIdx * 3 - 3)
                                            Dim PntX As Double = Points(PIdx * 3 - 2)
                                            ' Elevation comes from the third token whenever the
                                            ' split produced more than two tokens, otherwise 0.
                                            Dim PntZ As Double = IIf(UBound(Points) > 1, CDbl(Points(PIdx * 3 - 1)), 0.0)
                                            PlnPts.Add(New Point3d(PntX, PntY, PntZ))
                                        Next

                                        ' Each breakline becomes a simple, open 3D polyline, so
                                        ' elevations are kept, unlike the 2D polylines above.
                                        Dim BrkPln As New Polyline3d(Poly3dType.SimplePoly, SupExtPntCollection.ToCollection(PlnPts), False)
                                        BrkPln.SetDatabaseDefaults()
                                        BrkPln.LayerId = BrkLid
                                        ' Colour index 256 is set explicitly after
                                        ' SetDatabaseDefaults.
                                        BrkPln.ColorIndex = 256
                                        MblkTbl.AppendEntity(BrkPln)
                                        MTrns.AddNewlyCreatedDBObject(BrkPln, True)
                                    Next
                                End If
                            End If
                            '
                            If BndTog.Checked Then

                                ' Boundaries are read like breaklines: the first Boundaries
                                ' element, one open 3D polyline per child, with coordinates in
                                ' northing, easting, elevation triples.
                                Dim BndNod As XmlNode = IteLst.SelectSingleNode(".//" & LxmlNs & ":Boundaries", [NameSpace])

                                If BndNod IsNot Nothing Then
                                    '
                                    Dim BndLid As ObjectId = SupExtDatabase.LayerAdd(SupExtDatabase.ActDbs, BndLay.Text, -1)
                                    '
                                    For Each BndElm As XmlNode In BndNod
                                        '
                                        Dim Points() As String = BndElm.InnerText.Trim.Split(New Char() {" "c})
                                        ' The same triple count applies: for example, 12 tokens
                                        ' give 4 points.
                                        Dim PntCnt As Int32 = (UBound(Points) + 1) / 3
                                        Dim PlnPts As New List(Of Point3d)

                                        For PIdx As Int32 = 1 To PntCnt

                                            ' Northing goes to Y and easting to X, as for
                                            ' breaklines.
                                            Dim PntY As Double = Points(PIdx * 3 - 3)
                                            Dim PntX As Double = Points(PIdx * 3 - 2)
                                            Dim PntZ As Double = IIf(UBound(Points) > 1, CDbl(Points(PIdx * 3 - 1)), 0.0)
                                            PlnPts.Add(New Point3d(PntX, PntY, PntZ))
                                        Next

                                        Dim BndPln As New Polyline3d(Poly3dType.SimplePoly, SupExtPntCollection.ToCollection(PlnPts), False)
                                        BndPln.SetDatabaseDefaults()
                                        BndPln.LayerId = BndLid
                                        BndPln.ColorIndex = 256
                                        MblkTbl.AppendEntity(BndPln)
                                        MTrns.AddNewlyCreatedDBObject(BndPln, True)
                                    Next
                                End If
                            End If
                            '
                            If ConTog.Checked Then

                                ' Each child of the first Contours element is one contour. It
                                ' needs a PntList2D and an elev attribute.
                                Dim ConNod As XmlNode = IteLst.SelectSingleNode(".//" & LxmlNs & ":Contours", [NameSpace])

                                If ConNod IsNot Nothing Then
                                    '
                                    Dim ConLid As ObjectId = SupExtDatabase.LayerAdd(SupExtDatabase.ActDbs, ConLay.Text, -1)
                                    '
                                    For Each ConElm As XmlNode In ConNod
                                        '
                                        Dim LstPnt As New List(Of Point2d)
                                        Dim LstCrd As XmlNode = ConElm.SelectSingleNode(".//" & LxmlNs & ":PntList2D", [NameSpace])
                                        ' PntList2D holds northing and easting pairs separated by
                                        ' single spaces.
                                        Dim CrdLst As New List(Of String)(LstCrd.InnerText.Trim.Split(" "c))

                                        ' A pair count of Count / 2 is used. For "5000 2000 5010
                                        ' 2005" there are 4 tokens, giving 2 points, (2000, 5000)
                                        ' and (2005, 5010).
                                        For PntIdx As Int32 = 1 To (CrdLst.Count / 2)
                                            '
                                            Dim PntY As Double = DotNetSupp.GenStrings.ToDouble(CrdLst(PntIdx * 2 - 2))
                                            Dim PntX As Double = DotNetSupp.GenStrings.ToDouble(CrdLst(PntIdx * 2 - 1))
                                            LstPnt.Add(New Point2d(PntX, PntY))
                                        Next
                                        '
                                        Dim ConPln As New Polyline()
                                        ConPln.SetDatabaseDefaults()
                                        ConPln.LayerId = ConLid
                                        ' Contours are flat polylines. The elev attribute becomes
                                        ' the polyline's Elevation, and every vertex has zero
                                        ' bulge and width.
                                        ConPln.Elevation = ConElm.Attributes("elev").Value
                                        '
                                        For VtxIdx As Int32 = 0 To (LstPnt.Count - 1)
                                            '
                                            ConPln.AddVertexAt(VtxIdx, LstPnt(VtxIdx), 0, 0, 0)
                                        Next
                                        '
                                        MblkTbl.AppendEntity(ConPln)
                                        MTrns.AddNewlyCreatedDBObject(ConPln, True)
                                        '
                                    Next
                                End If
                            End If
                            '
                            If DatTog.Checked Then

                                ' Every DataPoints element under the surface is processed. Each
                                ' needs a name attribute and a PntList3D, while desc is optional.
                                Dim DatNod As XmlNodeList = IteLst.SelectNodes(".//" & LxmlNs & ":DataPoints", [NameSpace])

                                If DatNod IsNot Nothing Then
                                    '
                                    Dim DatLid As ObjectId = SupExtDatabase.LayerAdd(SupExtDatabase.ActDbs, DatLay.Text, -1)
                                    '
                                    For Each DatElm As XmlNode In DatNod
                                        '
                                        Dim DatNam As String = DatElm.Attributes("name").Value
                                        Dim DatDes As String = SupExtXmlFile.TryFetch(DatElm.Attributes, "desc", "")
                                        Dim DatLst As XmlNode = DatElm.SelectSingleNode(".//" & LxmlNs & ":PntList3D", [NameSpace])
                                        Dim PntSeg As New List(Of String)(DatLst.InnerText.Trim.Split(" "c))

                                        ' The loop runs (Count + 1) / 3 times, rounded to an
                                        ' integer. For 9 tokens that is 10 / 3 ≈ 3.33, so 3
                                        ' points; for 6 tokens it is 7 / 3 ≈ 2.33, so 2 points.
                                        For PntIdx As Int32 = 1 To (PntSeg.Count + 1) / 3
                                            '
                                            Dim Pny As Double = DotNetSupp.GenStrings.ToDouble(PntSeg(PntIdx * 3 - 3))
                                            Dim Pnx As Double = DotNetSupp.GenStrings.ToDouble(PntSeg(PntIdx * 3 - 2))
                                            Dim Pnz As Double = DotNetSupp.GenStrings.ToDouble(PntSeg(PntIdx * 3 - 1))
                                            Dim PntObj As Point3d = New Point3d(Pnx, Pny, Pnz)
                                            ' Each point becomes its own GeoMarker carrying the
                                            ' set's name as text and its description as a note, so
                                            ' every marker in one set shows the same text.
                                            Dim GeoId As ObjectId = GeoMarker.Add(New GeoMarker.MarkerData With {.InsPnt = PntObj, .TxtStr = DatNam, .NotStr = DatDes})
                                            Dim GeoEnt As Entity = GeoId.GetObject(OpenMode.ForWrite)
                                            ' The marker is opened for write through its id only
                                            ' to move it onto the data-point layer.
                                            GeoEnt.LayerId = DatLid
                                        Next
                                    Next
                                End If
                            End If
                            '
                        Next
                        '
                    Next
                End If
                '
                Call MTrns.Commit()
                '
            End Using
            '
            SupExtEditor.EchoString(SupExtEditor.ActEdt(), "DS> Importing LandXML File ... " & (Now.Subtract(StrTim).TotalSeconds).ToString("0.0000 Seconds"), True)
            ' Reached only after the transaction committed and the elapsed time, in seconds to
            ' four decimals, has been echoed. DoEvents lets that message show before the dialog
            ' closes.
            GenSystem.DoEvents()
            '
            Call IntelliCAD.ApplicationServices.Core.Application.SetSystemVariable("USERS4", "All")
            ' USERS4 is set to "All" before the dialog closes. Closing runs MainForm_FormClosing,
            ' which saves the current options.
            Call Me.Close()
            '
        Else

            ' Shown when the path is rejected. Nothing is imported and the dialog stays open so
            ' another file can be chosen.
            MsgBox("No Input File Designated", MsgBoxStyle.Exclamation, Me.Text)
        End If
        '
    End Sub

    ''' <summary>
    ''' Closes without importing. The current options are still saved, because FormClosing runs on
    ''' every close.
    ''' </summary>
    Private Sub Cancel_Click(ByVal sender As System.Object,
                             ByVal e As System.EventArgs) Handles Cancel.Click
        '
        Call Me.Close()
        '
    End Sub

    ''' <summary>
    ''' Lets the user pick a .xml file. The chosen path goes into FilNam only when the dialog
    ''' returns OK, so cancelling keeps the previous text.
    ''' </summary>
    Private Sub FilSel_Click(ByVal sender As System.Object,
                             ByVal e As System.EventArgs) Handles FilSel.Click
        '
        Using FilDlg As New System.Windows.Forms.OpenFileDialog()
            '
            FilDlg.Filter = "LandXml Files (*.xml)|*.xml"
            FilDlg.Title = "Specify Output File"
            '
            If FilDlg.ShowDialog() = System.Windows.Forms.DialogResult.OK Then

                ' Accept_Click checks this path again before using it, so a file removed in the
                ' meantime is still caught.
                FilNam.Text = FilDlg.FileName
            End If
        End Using
    End Sub

    ''' <summary>
    ''' Writes every toggle and layer name under the same keys MainForm_Load reads, so the next
    ''' session opens with the same choices. It runs on every close path: Accept, Cancel and Escape.
    ''' </summary>
    Private Sub MainForm_FormClosing(ByVal sender As Object,
                                     ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        '
        GenRegistry.RegPutValue("MapWorks", ObjKey, "AliTog", AliTog.Checked)
        GenRegistry.RegPutValue("MapWorks", ObjKey, "AliLay", AliLay.Text)
        GenRegistry.RegPutValue("MapWorks", ObjKey, "FeaTog", FeaTog.Checked)
        GenRegistry.RegPutValue("MapWorks", ObjKey, "FeaLay", FeaLay.Text)
        GenRegistry.RegPutValue("MapWorks", ObjKey, "ParTog", ParTog.Checked)
        GenRegistry.RegPutValue("MapWorks", ObjKey, "ParLay", ParLay.Text)
        GenRegistry.RegPutValue("MapWorks", ObjKey, "PipTog", PipTog.Checked)
        GenRegistry.RegPutValue("MapWorks", ObjKey, "PipLay", PipLay.Text)
        GenRegistry.RegPutValue("MapWorks", ObjKey, "StrLay", StrLay.Text)
        GenRegistry.RegPutValue("MapWorks", ObjKey, "PntTog", PntTog.Checked)
        GenRegistry.RegPutValue("MapWorks", ObjKey, "PntLay", PntLay.Text)
        GenRegistry.RegPutValue("MapWorks", ObjKey, "SurTog", SurTog.Checked)
        GenRegistry.RegPutValue("MapWorks", ObjKey, "BndTog", BndTog.Checked)
        GenRegistry.RegPutValue("MapWorks", ObjKey, "BndLay", BndLay.Text)
        GenRegistry.RegPutValue("MapWorks", ObjKey, "BrkTog", BrkTog.Checked)
        GenRegistry.RegPutValue("MapWorks", ObjKey, "BrkLay", BrkLay.Text)
        GenRegistry.RegPutValue("MapWorks", ObjKey, "ConTog", ConTog.Checked)
        GenRegistry.RegPutValue("MapWorks", ObjKey, "ConLay", ConLay.Text)
        GenRegistry.RegPutValue("MapWorks", ObjKey, "DatTog", DatTog.Checked)
        GenRegistry.RegPutValue("MapWorks", ObjKey, "DatLay", DatLay.Text)
        '
    End Sub

    ''' <summary>
    ''' Works for keys pressed in any control because MainForm_Load turns on KeyPreview, so the form
    ''' sees Escape before the focused child control.
    ''' </summary>
    Private Sub MainForm_KeyDown(sender As Object,
                                 e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        '
        If e.KeyCode = System.Windows.Forms.Keys.Escape Then Call Me.Close()
        '
    End Sub

    ''' <summary>
    ''' Applies the dark theme when the editor uses one, restores the saved options with defaults
    ''' for a first run, fills the layer boxes from the drawing, and sets the initial focus.
    ''' </summary>
    Private Sub MainForm_Load(ByVal sender As System.Object,
                              ByVal e As System.EventArgs) Handles MyBase.Load
        '
        If SupExtEditor.DarkTheme(SupExtEditor.ActEdt) Then
            '
            GenForms.SetDark(Me, AppSupport.AppUseBlu)
        End If
        '
        AliTog.Checked = GenRegistry.RegGetValue("MapWorks", ObjKey, "AliTog", True)
        ' Layer defaults such as "Alignments" are used only when no value is stored yet. The names
        ' are created in the drawing on import if they do not exist.
        AliLay.Text = GenRegistry.RegGetValue("MapWorks", ObjKey, "AliLay", "Alignments")
        FeaTog.Checked = GenRegistry.RegGetValue("MapWorks", ObjKey, "FeaTog", True)
        FeaLay.Text = GenRegistry.RegGetValue("MapWorks", ObjKey, "FeaLay", "Features")
        ParTog.Checked = GenRegistry.RegGetValue("MapWorks", ObjKey, "ParTog", True)
        ParLay.Text = GenRegistry.RegGetValue("MapWorks", ObjKey, "ParLay", "Parcels")
        PipTog.Checked = GenRegistry.RegGetValue("MapWorks", ObjKey, "PipTog", True)
        PipLay.Text = GenRegistry.RegGetValue("MapWorks", ObjKey, "PipLay", "Pipes")
        StrLay.Text = GenRegistry.RegGetValue("MapWorks", ObjKey, "StrLay", "Structures")
        PntTog.Checked = GenRegistry.RegGetValue("MapWorks", ObjKey, "PntTog", True)
        PntLay.Text = GenRegistry.RegGetValue("MapWorks", ObjKey, "PntLay", "Points")
        SurTog.Checked = GenRegistry.RegGetValue("MapWorks", ObjKey, "SurTog", True)
        BndTog.Checked = GenRegistry.RegGetValue("MapWorks", ObjKey, "BndTog", True)
        BndLay.Text = GenRegistry.RegGetValue("MapWorks", ObjKey, "BndLay", "Boundaries")
        BrkTog.Checked = GenRegistry.RegGetValue("MapWorks", ObjKey, "BrkTog", True)
        BrkLay.Text = GenRegistry.RegGetValue("MapWorks", ObjKey, "BrkLay", "Breaklines")
        ConTog.Checked = GenRegistry.RegGetValue("MapWorks", ObjKey, "ConTog", True)
        ConLay.Text = GenRegistry.RegGetValue("MapWorks", ObjKey, "ConLay", "Contours")
        DatTog.Checked = GenRegistry.RegGetValue("MapWorks", ObjKey, "DatTog", True)
        DatLay.Text = GenRegistry.RegGetValue("MapWorks", ObjKey, "DatLay", "DataPoints")
        '
        Using MTrns As Transaction = SupExtDatabase.ActDbs().TransactionManager.StartTransaction()
            '
            Dim Layers As List(Of String) = SupExtDatabase.LayerList(SupExtDatabase.ActDbs, False)
            ' The drawing's layer names are added to eight of the layer combo boxes. The pipe and
            ' structure boxes get no list and keep only the restored text.
            AliLay.Items.AddRange(Layers.ToArray)
            BndLay.Items.AddRange(Layers.ToArray)
            BrkLay.Items.AddRange(Layers.ToArray)
            ConLay.Items.AddRange(Layers.ToArray)
            DatLay.Items.AddRange(Layers.ToArray)
            ParLay.Items.AddRange(Layers.ToArray)
            FeaLay.Items.AddRange(Layers.ToArray)
            PntLay.Items.AddRange(Layers.ToArray)
            '
            Call MTrns.Commit()
            '
        End Using
        '
        If System.Diagnostics.Debugger.IsAttached AndAlso
            SupExtEditor.Titled(SupExtEditor.ActEdt) Then
            '
            FilNam.Text = Path.ChangeExtension(SupExtEditor.FullName(SupExtEditor.ActEdt), ".xml")
        End If
        '
        Me.KeyPreview = True
        ' Marks the end of loading, after the checkboxes and layer boxes have been filled.
        IsInit = False
        ' Focus on Accept lets Enter start the import at once when a file name is already filled
        ' in.
        Accept.Focus()
        '
    End Sub

    ''' <summary>
    ''' Enables the pipe and structure layer labels and boxes only while pipe-network import is
    ''' checked.
    ''' </summary>
    Private Sub NetTog_CheckedChanged(sender As Object,
                                      e As System.EventArgs) Handles PipTog.CheckedChanged
        '
        PipLbl.Enabled = PipTog.Checked
        PipLay.Enabled = PipTog.Checked
        StrLbl.Enabled = PipTog.Checked
        StrLay.Enabled = PipTog.Checked
        '
    End Sub

    ''' <summary>
    ''' Opens help for this dialog, using the same key as the registry section.
    ''' </summary>
    Private Sub ShoHlp_Click(ByVal sender As System.Object,
                             ByVal e As System.EventArgs) Handles ShoHlp.Click
        '
        Call SupExtEditor.ShowHelp(SupExtEditor.ActEdt, ObjKey)
        '
    End Sub

    ''' <summary>
    ''' Surface sub-options depend on surface import. This grays out the breakline, boundary,
    ''' contour and data-point toggles and layers when surfaces are unchecked, and Accept_Click only
    ''' reads them inside the surface block.
    ''' </summary>
    Private Sub SurTog_CheckedChanged(ByVal sender As System.Object,
                                      ByVal e As System.EventArgs) Handles SurTog.CheckedChanged

        BndTog.Enabled = SurTog.Checked
        BndLay.Enabled = SurTog.Checked
        BrkTog.Enabled = SurTog.Checked
        BrkLay.Enabled = SurTog.Checked
        ConTog.Enabled = SurTog.Checked
        ConLay.Enabled = SurTog.Checked
        DatTog.Enabled = SurTog.Checked
        DatLay.Enabled = SurTog.Checked
        '
    End Sub

End Class
