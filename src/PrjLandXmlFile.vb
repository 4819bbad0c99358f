' Converts a LandXML file from one coordinate system to another and saves the result to a new
' file, driven by a dialog that holds source and target system codes and file paths. Each code
' field is resolved through Project into the SrcDet or TarDet record whenever its Validated
' handler runs: at load, after a picker choice, or on leaving the field. Accept_Click relies on
' both records being set. It loads the XML, replaces the Units element when the units differ,
' drops the CoordinateSystem, stamps the Application element, and then walks alignments, points,
' parcels, pipe networks, plan features and surfaces. Plan coordinates go through
' ProjectX.TransformPoint, and lengths and elevations are multiplied by its UnitScale. The codes
' are written to the registry on close and read back on load.
Imports DotNetSupp
Imports Teigha

Public Partial Class PrjLandXmlFile

#Region "Global Declarations"

    ''' <summary>
    ''' Set to False as the last step of MainForm_Load, so it is True while the load handler
    ''' restores codes and runs the simulated validations.
    ''' </summary>
    Private IsInit As Boolean = True        ' Return True if "Form Load" Still Active, False Otherwise

    ''' <summary>
    ''' Used as the registry subkey for the saved source and target codes, and passed to ShowHelp as
    ''' the help key.
    ''' </summary>
    Private ObjKey As String = "PrjXmlFil"  ' Create Unique KEY for Creation Method

    ''' <summary>
    ''' Filled only by SrcCod_Validated from Project.SystemDetails, and it stays Nothing until a
    ''' non-blank source code has been validated. Accept_Click reads its UniVal without a check, so
    ''' a source code must be validated before Accept is pressed.
    ''' </summary>
    Private SrcDet As Project.PrjDatRec = Nothing       ' Store Source System Detail
    ''' <summary>
    ''' Filled in the same way by TarCod_Validated. Accept_Click compares its UniVal with the source
    ''' one and uses it to choose the replacement Units element.
    ''' </summary>
    Private TarDet As Project.PrjDatRec = Nothing       ' Target System Detail

#End Region

#Region "Focus Event"

    ''' <summary>
    ''' Runs the whole conversion. The document is edited in memory in a fixed order (units,
    ''' coordinate system, application stamp, then each feature group) and saved to the target path
    ''' once, at the end, so a failure partway leaves any existing target file untouched. Only a
    ''' successful run echoes the elapsed time and closes the form.
    ''' </summary>
    Private Sub Accept_Click _
       (ByVal sender As Object,
        ByVal e As System.EventArgs) _
        Handles Accept.Click

        ' Check Input File
        If GenStrings.IsValid(SrcFil.Text) Then
            ' Check Target File
            If GenStrings.IsValid(TarFil.Text) Then

                'Start Tracking Time
                Dim StrDat As Date = Now
                ' Advise User
                ActEdt.EchoString("DS> Processing LandXML File ... ", False)
                ' Update User Screen
                GenSystem.DoEvents()

                ' The transaction on the active database wraps all the work. Commit is reached
                ' only after the XML has been saved, since an exception from any step leaves both
                ' Using blocks before that point.
                Using myTrans = ActDbs.TransactionManager.
                    StartTransaction

                    ' ProjectX is built from the two code texts as they stand after validation,
                    ' and it is disposed when this block ends, after the save.
                    Using prjX As New ProjectX(SrcCod.Text, TarCod.Text)

                        ' Every length, radius, station, elevation, pipe size and numeric feature
                        ' value below is multiplied by this factor, while plan coordinates go
                        ' through TransformPoint instead. For example, with a factor of 0.5 an
                        ' alignment length of 120 is written as 60.
                        Dim UniSca = prjX.UnitScale

                        Dim xDoc As New Xml.XmlDocument()
                        ' Load throws if the file is missing or not well-formed XML, and at that
                        ' point nothing has been written.
                        xDoc.Load(SrcFil.Text)
                        ' Normalize merges adjacent text nodes, so each coordinate element holds
                        ' its numbers in one text node before InnerText is read and replaced.
                        xDoc.Normalize()

                        Dim xEle As Xml.XmlElement = xDoc.DocumentElement

                        ' LandXML elements live in the root's default namespace, and XPath names
                        ' without a prefix match only elements that have no namespace. Every query
                        ' below therefore uses the lx prefix, which is bound here to the root's
                        ' namespace URI.
                        Dim xNmr As New Xml.XmlNamespaceManager(xDoc.NameTable)
                        ' Kept so that the Imperial or Metric element created below goes into the
                        ' same namespace as its siblings and is matched by the lx queries.
                        Dim ns As String = xDoc.DocumentElement.NamespaceURI
                        xNmr.AddNamespace("lx", xDoc.DocumentElement.NamespaceURI)

                        ' Update Units if Source Different to Target
                        If Not SrcDet.UniVal.Equals(TarDet.UniVal) Then
                            ' Get Units Node
                            Dim UniNde As Xml.XmlNode =
                                xDoc.SelectSingleNode(".//lx:Units", xNmr)
                            ' Remove Old Node
                            UniNde.RemoveChild(UniNde.FirstChild)
                            ' Check New Units
                            Select Case TarDet.UniVal
                                ' The codes 2 and 6 match the FOOT and METER labels set in the
                                ' Validated handlers. A Units element must exist, since it is used
                                ' without a null check. Its first child is removed before this
                                ' Select, so a target UniVal other than 2 or 6 leaves Units with
                                ' that child gone and nothing added.
                                Case 2                          ' Imperial
                                    Dim Imp As Xml.XmlElement = xDoc.CreateElement("Imperial", ns)
                                    Imp.SetAttribute("linearUnit", "foot")
                                    Imp.SetAttribute("areaUnit", "squareFoot")
                                    Imp.SetAttribute("volumeUnit", "cubicYard")
                                    Imp.SetAttribute("angularUnit", "decimal degrees")
                                    UniNde.AppendChild(Imp)
                                Case 6                          ' Metric
                                    Dim Met As Xml.XmlElement = xDoc.CreateElement("Metric", ns)
                                    Met.SetAttribute("linearUnit", "meter")
                                    Met.SetAttribute("areaUnit", "squareMeter")
                                    Met.SetAttribute("volumeUnit", "cubicMeter")
                                    Met.SetAttribute("angularUnit", "decimal degrees")
                                    UniNde.AppendChild(Met)
                            End Select
                        End If

                        ' Remove Source Node
                        Dim sysNde As Xml.XmlNode = xDoc.SelectSingleNode(".//lx:CoordinateSystem", xNmr)
                        ' RemoveChild is called on the document element, so the CoordinateSystem
                        ' must be a direct child of the root. When none is found, nothing is
                        ' removed.
                        If sysNde IsNot Nothing Then
                            xEle.RemoveChild(sysNde)
                        End If

                        ' Add Attributes to Application Node
                        Dim appNde As Xml.XmlNode = xDoc.GetElementsByTagName("Application")(0)
                        ' Only InnerText is assigned, so the first Application element and each of
                        ' these six attributes must already exist in the source file. A missing
                        ' attribute comes back as Nothing and the assignment throws.
                        appNde.Attributes("name").InnerText =
                            My.Application.Info.ProductName
                        appNde.Attributes("desc").InnerText =
                            My.Application.Info.Description
                        appNde.Attributes("version").InnerText =
                            My.Application.Info.Version.ToString
                        appNde.Attributes("manufacturer").InnerText =
                            My.Application.Info.CompanyName
                        appNde.Attributes("manufacturerURL").InnerText =
                            "www.cadvendor.example"
                        ' The stamp is the last-write time of the DLL named after the assembly in
                        ' the application folder. CStr formats it in the machine culture, because
                        ' the switch to the invariant culture comes only after this line.
                        appNde.Attributes("timeStamp").InnerText =
                            CStr(System.IO.File.GetLastWriteTime(My.Application.Info.DirectoryPath & "\" & My.Application.Info.AssemblyName & ".dll"))

                        ' The file's numbers are read and written in the invariant culture,
                        ' whatever the machine's culture.
                        Dim OldCul As System.Globalization.CultureInfo = System.Threading.Thread.CurrentThread.CurrentCulture
                        ' CDbl, IsNumeric, Double.ToString, String.Format and the implicit
                        ' Double-to-String assignments in the loops below all pick up this
                        ' setting.
                        System.Threading.Thread.CurrentThread.CurrentCulture = System.Globalization.CultureInfo.InvariantCulture
                        ' The Try covers every conversion and the save. XmlDocument.Save replaces
                        ' any file already at the target path, which includes the source file when
                        ' both paths are the same.
                        Try

                        ' ---------------------------------
                        ' Convert Alignments
                        ' ---------------------------------
                        For Each grp As Xml.XmlNode In xEle.SelectNodes(".//lx:Alignments", xNmr)
                            ' The descendant search visits every Alignment under each Alignments
                            ' group. Each one must carry length and staStart attributes and a
                            ' CoordGeom child, because these are used without checks.
                            For Each alg As Xml.XmlNode In grp.SelectNodes(".//lx:Alignment", xNmr)

                                ' Adjust Alignment Attributes
                                With alg.Attributes
                                    ' CDbl parses in the invariant culture set above, and the
                                    ' scaled Double is written back through that culture too.
                                    .Item("length").InnerText =
                                        CDbl(.Item("length").InnerText) * UniSca
                                    ' staStart is a station along the alignment, so it is scaled
                                    ' like length. With a factor of 1 the value is still reparsed
                                    ' and rewritten, so text such as 100.50 comes back as 100.5.
                                    .Item("staStart").InnerText =
                                        CDbl(.Item("staStart").InnerText) * UniSca
                                End With

                                ' Adjust Coordinates
                                For Each olm As Xml.XmlNode In
                                    alg.SelectSingleNode(".//lx:CoordGeom", xNmr).ChildNodes

                                    ' Only Line and Curve children are converted, and any other
                                    ' CoordGeom child element passes through unchanged.
                                    Select Case olm.Name

                                        ' For a line, the dir and length attributes are dropped
                                        ' rather than recomputed. Only its Start and End points
                                        ' are projected and rewritten.
                                        Case "Line"

                                            ' Remove Line Attributes
                                            olm.Attributes.RemoveNamedItem("dir")
                                            olm.Attributes.RemoveNamedItem("length")

                                            Dim stn As Xml.XmlNode = olm.Item("Start")
                                            ' Point text is parsed with the NEZ order flag. The
                                            ' values are written back below as Y then X, which
                                            ' matches the breakline code where Point3d is built as
                                            ' (easting, northing, z), so northing stays first in
                                            ' the file.
                                            Dim stP As Geometry.Point3d = SupExtPoint3d.Str2P3D(stn.InnerText, "NEZ")
                                            Dim enn As Xml.XmlElement = olm.Item("End")
                                            Dim enP As Geometry.Point3d = SupExtPoint3d.Str2P3D(enn.InnerText, "NEZ")

                                            ' Transform Points
                                            prjX.TransformPoint(stP)
                                            ' The coordinates written back are read from stP and
                                            ' enP after these calls.
                                            prjX.TransformPoint(enP)

                                            ' Redefine Node Values - N E Z Coord
                                            stn.InnerText = String.Format("{0} {1}", stP.Y, stP.X)
                                            ' Only two values are written, so any elevation in the
                                            ' original Start or End text is not carried over.
                                            enn.InnerText = String.Format("{0} {1}", enP.Y, enP.X)

                                        ' For a curve, the chord, angle, direction, length and
                                        ' offset attributes listed below are dropped, while radius
                                        ' is kept and scaled. Start, Center and End are projected
                                        ' and written back as two values each, as for a line.
                                        Case "Curve"

                                            ' Remove Attributes
                                            olm.Attributes.RemoveNamedItem("chord")
                                            olm.Attributes.RemoveNamedItem("delta")
                                            olm.Attributes.RemoveNamedItem("dirEnd")
                                            olm.Attributes.RemoveNamedItem("dirStart")
                                            olm.Attributes.RemoveNamedItem("external")
                                            olm.Attributes.RemoveNamedItem("length")
                                            olm.Attributes.RemoveNamedItem("midOrd")
                                            olm.Attributes.RemoveNamedItem("tangent")

                                            ' Adjust Radius
                                            olm.Attributes.
                                                Item("radius").Value =
                                                CDbl(olm.Attributes.Item("radius").Value) * UniSca

                                            Dim stn As Xml.XmlNode = olm.Item("Start")
                                            Dim stP As Geometry.Point3d = SupExtPoint3d.Str2P3D(stn.InnerText, "NEZ")
                                            ' Item returns the first child element with that name,
                                            ' so a curve must have Start, Center and End children.
                                            ' A missing one is Nothing, and reading its InnerText
                                            ' throws.
                                            Dim cen As Xml.XmlNode = olm.Item("Center")
                                            Dim ceP As Geometry.Point3d = SupExtPoint3d.Str2P3D(cen.InnerText, "NEZ")
                                            Dim enn As Xml.XmlElement = olm.Item("End")
                                            Dim enP As Geometry.Point3d = SupExtPoint3d.Str2P3D(enn.InnerText, "NEZ")

                                            ' Transform Points
                                            prjX.TransformPoint(stP)
                                            prjX.TransformPoint(ceP)
                                            prjX.TransformPoint(enP)

                                            ' Redefine Node Values
                                            stn.InnerText = String.Format("{0} {1}", stP.Y, stP.X)
                                            cen.InnerText = String.Format("{0} {1}", ceP.Y, ceP.X)
                                            enn.InnerText = String.Format("{0} {1}", enP.Y, enP.X)

                                            ' Remove PI Element
                                            If olm.LastChild.Name = "PI" Then
                                                ' Only a PI that is the curve's last child is
                                                ' removed, and a PI in any other position stays.
                                                olm.RemoveChild(olm.LastChild)
                                            End If

                                    End Select

                                Next

                                ' Profile values are stations and elevations, not plan
                                ' coordinates, so they are only scaled and never projected. With a
                                ' scale of 1 they are left untouched. An Alignment without a
                                ' Profile is skipped here.
                                If Not UniSca.Equals(1) AndAlso
                                        alg.SelectSingleNode(".//lx:Profile", xNmr) IsNot Nothing Then

                                    ' Adjust Profile Information
                                    For Each prf As Xml.XmlNode In
                                        alg.SelectSingleNode(".//lx:Profile", xNmr).ChildNodes

                                        ' Profile children other than ProfSurf and ProfAlign are
                                        ' left as they are.
                                        Select Case prf.Name

                                            Case "ProfSurf"

                                                ' Bulid New Profile Surf Information
                                                Dim sbg As New System.Text.StringBuilder()

                                                ' Get List of Nodes
                                                Dim orgNde = prf.SelectSingleNode(".//lx:PntList2D", xNmr)
                                                ' Tokens are split on single spaces and empty
                                                ' entries are kept, so the list must be separated by
                                                ' exactly one space for the pairing below to line
                                                ' up.
                                                Dim orgLst As Generic.List(Of String) _
                                                    = New Generic.List(Of String)(orgNde.InnerText.Split(New Char() {" "c}))
                                                ' Tokens are taken as (station, elevation) pairs.
                                                ' For example, 0 10 50 12 gives four tokens and two
                                                ' pairs, and with a factor of 0.5 it is rebuilt as 0
                                                ' 5 25 6.
                                                Dim numOrd As Integer = CInt(orgLst.Count / 2)

                                                ' Pair pnt reads tokens pnt*2-2 and pnt*2-1, so pair
                                                ' 1 uses tokens 0 and 1 and pair 2 uses tokens 2 and
                                                ' 3.
                                                For pnt As Integer = 1 To numOrd

                                                    ' Manage Y Coordinate
                                                    Dim ndvY As Double =
                                                        GenStrings.ToDouble(orgLst(pnt * 2 - 2)) * UniSca
                                                    ' Manage X Coordinate
                                                    Dim ndvX As Double =
                                                        GenStrings.ToDouble(orgLst(pnt * 2 - 1)) * UniSca

                                                    ' The separator goes in only between pairs, so the
                                                    ' rebuilt list has no leading or trailing space.
                                                    If sbg.Length > 0 Then sbg.Append(" ")
                                                    sbg.Append(String.Format("{0} {1}", ndvY, ndvX))

                                                Next

                                                ' Add to Node
                                                orgNde.InnerText = sbg.ToString

                                            ' Inside ProfAlign, only ParaCurve and PVI children
                                            ' are rescaled, and every other element type is kept
                                            ' unchanged.
                                            Case "ProfAlign"

                                                ' Redefine Paramaters
                                                For Each pfa As Xml.XmlNode In prf.ChildNodes

                                                    Select Case pfa.Name
                                                        Case "ParaCurve"

                                                            ' The ParaCurve's length attribute is scaled, and
                                                            ' then the first two tokens of its text are scaled.
                                                            ' Only those two tokens survive the rebuild.
                                                            pfa.Attributes.
                                                                Item("length").Value =
                                                                CDbl(pfa.Attributes.Item("length").Value) * UniSca

                                                            Dim vls As Generic.List(Of String) =
                                                                New Generic.List(Of String)(pfa.InnerText.Split(" "))
                                                            Dim ndvY As Double = GenStrings.ToDouble(vls(0)) * UniSca
                                                            Dim ndvX As Double = GenStrings.ToDouble(vls(1)) * UniSca

                                                            ' ToString uses the invariant culture set earlier.
                                                            ' For example, 100 25 with a factor of 2 becomes 200
                                                            ' 50.
                                                            pfa.InnerText = ndvY.ToString & " " & ndvX.ToString

                                                        ' A PVI is scaled the same way from its first two
                                                        ' tokens, and none of its attributes are touched.
                                                        Case "PVI"

                                                            Dim vls As Generic.List(Of String) =
                                                                New Generic.List(Of String)(pfa.InnerText.Split(" "))
                                                            Dim ndvY As Double = GenStrings.ToDouble(vls(0)) * UniSca
                                                            Dim ndvX As Double = GenStrings.ToDouble(vls(1)) * UniSca

                                                            pfa.InnerText = ndvY.ToString & " " & ndvX.ToString

                                                    End Select

                                                Next

                                        End Select

                                    Next

                                End If

                            Next
                        Next

                        ' ---------------------------------
                        ' Convert CgPoints
                        ' ---------------------------------
                        For Each cgs As Xml.XmlNode In xEle.SelectNodes(".//lx:CgPoints", xNmr)
                            ' Each CgPoint's text is parsed and projected as a point. Unlike line
                            ' and curve points, it is written back with three values, so Z is
                            ' kept.
                            For Each cgp As Xml.XmlNode In cgs.SelectNodes(".//lx:CgPoint", xNmr)
                                Dim orgP As Geometry.Point3d = SupExtPoint3d.Str2P3D(cgp.InnerText, "NEZ")
                                prjX.TransformPoint(orgP)
                                cgp.InnerText = String.Format("{0} {1} {2}",
                                                              orgP.Y, orgP.X, orgP.Z)
                            Next
                        Next

                        ' ---------------------------------
                        ' Convert Parcels
                        ' ---------------------------------
                        For Each grp As Xml.XmlNode In xEle.SelectNodes(".//lx:Parcels", xNmr)
                            ' Each Parcel needs a CoordGeom, and only the first CoordGeom found
                            ' under it is converted.
                            For Each prc As Xml.XmlNode In grp.SelectNodes(".//lx:Parcel", xNmr)

                                ' Adjust Parcel Attributes
                                With prc.Attributes
                                    ' The area is removed and not recomputed from the projected
                                    ' boundary.
                                    .RemoveNamedItem("area")
                                End With

                                ' Adjust Coordinates
                                For Each olm As Xml.XmlNode In
                                    prc.SelectSingleNode(".//lx:CoordGeom", xNmr).ChildNodes

                                    ' Line and Curve children are handled exactly as under
                                    ' alignments, and other element names are left unchanged.
                                    Select Case olm.Name

                                        Case "Line"

                                            ' Remove Line Attributes
                                            olm.Attributes.RemoveNamedItem("dir")
                                            olm.Attributes.RemoveNamedItem("length")

                                            Dim stn As Xml.XmlNode = olm.Item("Start")
                                            Dim stP As Geometry.Point3d = SupExtPoint3d.Str2P3D(stn.InnerText, "NEZ")
                                            Dim enn As Xml.XmlElement = olm.Item("End")
                                            Dim enP As Geometry.Point3d = SupExtPoint3d.Str2P3D(enn.InnerText, "NEZ")

                                            ' Transform Points
                                            prjX.TransformPoint(stP)
                                            prjX.TransformPoint(enP)

                                            ' Redefine Node Values - N E Z Coord
                                            stn.InnerText = String.Format("{0} {1}", stP.Y, stP.X)
                                            enn.InnerText = String.Format("{0} {1}", enP.Y, enP.X)

                                        Case "Curve"

                                            ' Remove Attributes
                                            olm.Attributes.RemoveNamedItem("chord")
                                            olm.Attributes.RemoveNamedItem("delta")
                                            olm.Attributes.RemoveNamedItem("dirEnd")
                                            olm.Attributes.RemoveNamedItem("dirStart")
                                            olm.Attributes.RemoveNamedItem("external")
                                            olm.Attributes.RemoveNamedItem("length")
                                            olm.Attributes.RemoveNamedItem("midOrd")
                                            olm.Attributes.RemoveNamedItem("tangent")

                                            ' Adjust Radius
                                            olm.Attributes.
                                                Item("radius").Value =
                                                CDbl(olm.Attributes.Item("radius").Value) * UniSca

                                            Dim stn As Xml.XmlNode = olm.Item("Start")
                                            Dim stP As Geometry.Point3d = SupExtPoint3d.Str2P3D(stn.InnerText, "NEZ")
                                            Dim cen As Xml.XmlNode = olm.Item("Center")
                                            Dim ceP As Geometry.Point3d = SupExtPoint3d.Str2P3D(cen.InnerText, "NEZ")
                                            Dim enn As Xml.XmlElement = olm.Item("End")
                                            Dim enP As Geometry.Point3d = SupExtPoint3d.Str2P3D(enn.InnerText, "NEZ")

                                            ' Transform Points
                                            prjX.TransformPoint(stP)
                                            prjX.TransformPoint(ceP)
                                            prjX.TransformPoint(enP)

                                            ' Redefine Node Values
                                            stn.InnerText = String.Format("{0} {1}", stP.Y, stP.X)
                                            cen.InnerText = String.Format("{0} {1}", ceP.Y, ceP.X)
                                            enn.InnerText = String.Format("{0} {1}", enP.Y, enP.X)

                                            ' Remove PI Element
                                            If olm.LastChild.Name = "PI" Then
                                                olm.RemoveChild(olm.LastChild)
                                            End If

                                    End Select

                                Next
                            Next
                        Next

                        ' ---------------------------------
                        ' Convert Pipe Networks
                        ' ---------------------------------
                        For Each grp As Xml.XmlNode In xEle.SelectNodes(".//lx:PipeNetworks", xNmr)
                            ' A network is converted only when it has both a Structs and a Pipes
                            ' element. A network missing either one keeps all its values.
                            For Each pnw As Xml.XmlNode In grp.SelectNodes(".//lx:PipeNetwork", xNmr)

                                Dim stcNde As Xml.XmlNode = pnw.SelectSingleNode(".//lx:Structs", xNmr)
                                Dim pipNde As Xml.XmlNode = pnw.SelectSingleNode(".//lx:Pipes", xNmr)

                                If stcNde IsNot Nothing AndAlso
                                        pipNde IsNot Nothing Then
                                    ' Structures
                                    For Each olm As Xml.XmlNode In stcNde
                                        ' Coordinates
                                        Dim nsP As Xml.XmlNode = olm.SelectNodes(".//lx:Center", xNmr)(0)
                                        ' Only the first Center of each structure is projected,
                                        ' and it is written back as two values.
                                        Dim Pnt As Geometry.Point3d = SupExtPoint3d.Str2P3D(nsP.InnerText, "NEZ")
                                        prjX.TransformPoint(Pnt)
                                        nsP.InnerText = String.Format("{0} {1}", Pnt.Y, Pnt.X)
                                        ' Invert elevations are rewritten only when the factor
                                        ' differs from 1, so with a factor of 1 they keep their
                                        ' original text. Only the first Invert of each structure
                                        ' is changed.
                                        If UniSca <> 1 Then
                                            ' Change Lengths
                                            Dim nsZ As Xml.XmlNode = olm.SelectNodes(".//lx:Invert", xNmr)(0)
                                            nsZ.Attributes("elev").Value =
                                                CDbl(nsZ.Attributes("elev").Value) * UniSca
                                        End If
                                    Next
                                    ' Pipes
                                    For Each olm As Xml.XmlNode In pipNde
                                        ' Manage Length
                                        olm.Attributes("length").Value =
                                            CDbl(olm.Attributes("length").Value) * UniSca
                                        ' Manage Pipe
                                        Dim pip As Xml.XmlNode = olm.SelectNodes(".//lx:CircPipe", xNmr)(0)
                                        ' Pipe length above is scaled whatever the factor. The
                                        ' diameter and thickness of the first CircPipe are scaled
                                        ' as well, so each pipe must contain one with both
                                        ' attributes.
                                        pip.Attributes("diameter").Value =
                                            CDbl(pip.Attributes("diameter").Value) * UniSca
                                        pip.Attributes("thickness").Value =
                                            CDbl(pip.Attributes("thickness").Value) * UniSca
                                    Next
                                End If

                            Next
                        Next

                        ' ---------------------------------
                        ' Convert Plan Features
                        ' ---------------------------------
                        For Each grp As Xml.XmlNode In xEle.SelectNodes(".//lx:PlanFeatures", xNmr)
                            ' Plan features follow the parcel pattern: the area attribute is
                            ' dropped, and the Line and Curve children of the first CoordGeom are
                            ' projected.
                            For Each pft As Xml.XmlNode In grp.SelectNodes(".//lx:PlanFeature", xNmr)

                                ' Adjust Plan Feature Attributes
                                pft.Attributes.RemoveNamedItem("area")

                                ' Adjust Coordinates
                                For Each olm As Xml.XmlNode In
                                    pft.SelectSingleNode(".//lx:CoordGeom", xNmr).ChildNodes

                                    Select Case olm.Name

                                        Case "Line"

                                            ' Remove Line Attributes
                                            olm.Attributes.RemoveNamedItem("dir")
                                            olm.Attributes.RemoveNamedItem("length")

                                            Dim stn As Xml.XmlNode = olm.Item("Start")
                                            Dim stP As Geometry.Point3d = SupExtPoint3d.Str2P3D(stn.InnerText, "NEZ")
                                            Dim enn As Xml.XmlElement = olm.Item("End")
                                            Dim enP As Geometry.Point3d = SupExtPoint3d.Str2P3D(enn.InnerText, "NEZ")

                                            ' Transform Points
                                            prjX.TransformPoint(stP)
                                            prjX.TransformPoint(enP)

                                            ' Redefine Node Values - N E Z Coord
                                            stn.InnerText = String.Format("{0} {1}", stP.Y, stP.X)
                                            enn.InnerText = String.Format("{0} {1}", enP.Y, enP.X)

                                        Case "Curve"

                                            ' Remove Attributes
                                            olm.Attributes.RemoveNamedItem("chord")
                                            olm.Attributes.RemoveNamedItem("delta")
                                            olm.Attributes.RemoveNamedItem("dirEnd")
                                            olm.Attributes.RemoveNamedItem("dirStart")
                                            olm.Attributes.RemoveNamedItem("external")
                                            olm.Attributes.RemoveNamedItem("length")
                                            olm.Attributes.RemoveNamedItem("midOrd")
                                            olm.Attributes.RemoveNamedItem("tangent")

                                            ' Adjust Radius
                                            olm.Attributes.
                                                Item("radius").Value =
                                                CDbl(olm.Attributes.Item("radius").Value) * UniSca

                                            Dim stn As Xml.XmlNode = olm.Item("Start")
                                            Dim stP As Geometry.Point3d = SupExtPoint3d.Str2P3D(stn.InnerText, "NEZ")
                                            Dim cen As Xml.XmlNode = olm.Item("Center")
                                            Dim ceP As Geometry.Point3d = SupExtPoint3d.Str2P3D(cen.InnerText, "NEZ")
                                            Dim enn As Xml.XmlElement = olm.Item("End")
                                            Dim enP As Geometry.Point3d = SupExtPoint3d.Str2P3D(enn.InnerText, "NEZ")

                                            ' Transform Points
                                            prjX.TransformPoint(stP)
                                            prjX.TransformPoint(ceP)
                                            prjX.TransformPoint(enP)

                                            ' Redefine Node Values
                                            stn.InnerText = String.Format("{0} {1}", stP.Y, stP.X)
                                            cen.InnerText = String.Format("{0} {1}", ceP.Y, ceP.X)
                                            enn.InnerText = String.Format("{0} {1}", enP.Y, enP.X)

                                            ' Remove PI Element
                                            If olm.LastChild.Name = "PI" Then
                                                olm.RemoveChild(olm.LastChild)
                                            End If

                                    End Select

                                Next
                            Next
                        Next

                        ' ---------------------------------
                        ' Convert Surfaces
                        ' ---------------------------------
                        For Each grp As Xml.XmlNode In xEle.SelectNodes(".//lx:Surfaces", xNmr)
                            ' Work Through Each Surface Definition
                            For Each sfc As Xml.XmlNode In grp.SelectNodes(".//lx:Surface", xNmr)

                                ' Initialise Elevation
                                Dim minElv As Double = Double.MaxValue
                                ' Starting from the extreme values means the first point sets both
                                ' bounds. For Z values 10, 12 and 8 the range ends as 8 to 12, and
                                ' if Pnts has no children these starting values are what gets
                                ' written.
                                Dim maxElv As Double = Double.MinValue

                                ' Manage Definition Node
                                Dim gnrNde As Xml.XmlNode = sfc.SelectSingleNode(".//lx:Definition", xNmr)

                                ' Remove Attributes
                                gnrNde.Attributes.RemoveNamedItem("area2DSurf")
                                ' Definition is used without a null check, so each Surface must
                                ' have one. Its 2D and 3D areas are dropped and not recomputed.
                                gnrNde.Attributes.RemoveNamedItem("area3DSurf")

                                ' Handle Points Node
                                Dim pntNde As Xml.XmlNode = gnrNde.SelectSingleNode(".//lx:Pnts", xNmr)
                                ' A surface without Pnts skips the point conversion and gets no
                                ' elevMin or elevMax.
                                If pntNde IsNot Nothing Then
                                    ' Enumerating the node walks its child nodes, which are the
                                    ' individual surface points, each holding N E Z text.
                                    For Each olm As Xml.XmlNode In pntNde
                                        ' Manage Coordinates
                                        Dim orgP As Geometry.Point3d = SupExtPoint3d.Str2P3D(olm.InnerText, "NEZ")
                                        prjX.TransformPoint(orgP)
                                        olm.InnerText = String.Format("{0} {1} {2}",
                                                                      orgP.Y, orgP.X, orgP.Z)
                                        ' Manage Elevation
                                        minElv = Math.Min(minElv, orgP.Z)
                                        maxElv = Math.Max(maxElv, orgP.Z)
                                    Next
                                    ' Record Elevation Range
                                    DirectCast(gnrNde, Xml.XmlElement).SetAttribute("elevMin", minElv.ToString)
                                    ' elevMin and elevMax are set on Definition, and added when
                                    ' absent. The range is taken from the Z values returned by
                                    ' TransformPoint.
                                    DirectCast(gnrNde, Xml.XmlElement).SetAttribute("elevMax", maxElv.ToString)
                                End If

                                ' Handle Breaklines
                                Dim lineNde As Xml.XmlNode = sfc.SelectSingleNode(".//lx:Breaklines", xNmr)
                                ' Each breakline's PntList3D is rebuilt from projected triples,
                                ' and numeric values on its Feature children are scaled.
                                If lineNde IsNot Nothing Then
                                    ' Work Through Breakline Nodes
                                    For Each olm As Xml.XmlNode In lineNde

                                        ' Reset Coordinates
                                        Dim nwCrd As New System.Text.StringBuilder()
                                        Dim pntLst As Xml.XmlNode = olm.SelectSingleNode(".//lx:PntList3D", xNmr)
                                        ' Tokens are read as north, east, elevation triples.
                                        ' VerCnt is (count + 1) / 3 rounded by CInt: 6 tokens give
                                        ' 7/3, about 2.33, so 2 vertices, and 9 tokens give 3.
                                        Dim pntArr As Generic.List(Of String) =
                                            New Generic.List(Of String)(pntLst.InnerText.Split(" "))
                                        ' Calculate Vertice Count
                                        Dim VerCnt As Integer = CInt((pntArr.Count + 1) / 3)

                                        For idx As Integer = 1 To VerCnt
                                            ' Manage Coordinates
                                            Dim nthNde As Double = GenStrings.ToDouble(pntArr(idx * 3 - 3))
                                            Dim eaNde As Double = GenStrings.ToDouble(pntArr(idx * 3 - 2))
                                            Dim elvNde As Double = GenStrings.ToDouble(pntArr(idx * 3 - 1))
                                            ' Point3d is built as (east, north, elevation), so X
                                            ' is easting and Y is northing. Writing Y X Z restores
                                            ' the north, east, elevation order.
                                            Dim Pnt As New Geometry.Point3d(eaNde, nthNde, elvNde)
                                            prjX.TransformPoint(Pnt)
                                            If nwCrd.Length > 0 Then nwCrd.Append(" ")
                                            nwCrd.Append(String.Format("{0} {1} {2}",
                                                                       Pnt.Y, Pnt.X, Pnt.Z))
                                        Next

                                        ' Place Into List 
                                        pntLst.InnerText = nwCrd.ToString

                                        ' Handle Feature Node
                                        Dim ftrNde As Xml.XmlNode = olm.SelectSingleNode(".//lx:Feature", xNmr)
                                        ' A breakline without a Feature keeps only its converted
                                        ' point list.
                                        If ftrNde IsNot Nothing Then

                                            ' Manage Child Line Values
                                            For Each vlu As Xml.XmlNode In ftrNde.ChildNodes
                                                For Each atr As Xml.XmlAttribute In vlu.Attributes
                                                    ' Every attribute of every Feature child is
                                                    ' inspected. Only attributes named value whose text
                                                    ' IsNumeric accepts are scaled, so a value of 3 with
                                                    ' a factor of 2 becomes 6, while non-numeric values
                                                    ' stay as they are.
                                                    If atr.Name = "value" AndAlso
                                                            IsNumeric(atr.Value) Then
                                                        atr.Value = CStr(CDbl(atr.Value) * UniSca)
                                                    End If
                                                Next
                                            Next

                                        End If

                                    Next
                                End If

                                ' Handle Boundaries
                                Dim bndNde As Xml.XmlNode = sfc.SelectSingleNode(".//lx:Boundaries", xNmr)
                                If bndNde IsNot Nothing Then
                                    ' Boundaries use the same triple parsing, vertex count and
                                    ' projection as breaklines, but have no Feature values to
                                    ' scale.
                                    For Each olm As Xml.XmlNode In bndNde

                                        ' Reset Coordinates
                                        Dim nwCrd As New System.Text.StringBuilder()
                                        Dim pntLst As Xml.XmlNode = olm.SelectSingleNode(".//lx:PntList3D", xNmr)
                                        Dim pntArr As Generic.List(Of String) =
                                            New Generic.List(Of String)(pntLst.InnerText.Split(" "))
                                        ' Calculate Vertice Count
                                        Dim VerCnt As Integer = CInt((pntArr.Count + 1) / 3)

                                        For idx As Integer = 1 To VerCnt
                                            ' Manage Coordinates
                                            Dim nthNde As Double = GenStrings.ToDouble(pntArr(idx * 3 - 3))
                                            Dim eaNde As Double = GenStrings.ToDouble(pntArr(idx * 3 - 2))
                                            Dim elvNde As Double = GenStrings.ToDouble(pntArr(idx * 3 - 1))
                                            Dim Pnt As New Geometry.Point3d(eaNde, nthNde, elvNde)
                                            prjX.TransformPoint(Pnt)
                                            If nwCrd.Length > 0 Then nwCrd.Append(" ")
                                            nwCrd.Append(String.Format("{0} {1} {2}",
                                                                       Pnt.Y, Pnt.X, Pnt.Z))
                                        Next

                                        ' Place Into List 
                                        pntLst.InnerText = nwCrd.ToString

                                    Next
                                End If

                                ' Handle Contours
                                Dim ctrNde As Xml.XmlNode = sfc.SelectSingleNode(".//lx:Contours", xNmr)
                                ' Contours carry north-east pairs plus an elev attribute. The
                                ' elevation is scaled, and each pair is projected with Z set to 0
                                ' and then written back without Z.
                                If ctrNde IsNot Nothing Then
                                    For Each olm As Xml.XmlNode In ctrNde

                                        ' Reset Coordinates
                                        Dim nwCrd As New System.Text.StringBuilder()
                                        ' Only the first PntList2D under each contour is
                                        ' converted. Pair idx reads tokens idx*2-2 and idx*2-1, as
                                        ' in the profile code.
                                        Dim crdLst As Xml.XmlNode = olm.SelectSingleNode(".//lx:PntList2D", xNmr)
                                        Dim crdArr As Generic.List(Of String) =
                                            New Generic.List(Of String)(crdLst.InnerText.Split(" "))

                                        ' Manage Elevation
                                        olm.Attributes("elev").Value =
                                            CStr(CDbl(olm.Attributes("elev").Value) * UniSca)

                                        ' Manage Coordinates
                                        For idx As Integer = 1 To CInt(crdArr.Count / 2)
                                            Dim nthNde As Double = GenStrings.ToDouble(crdArr(idx * 2 - 2))
                                            Dim eaNde As Double = GenStrings.ToDouble(crdArr(idx * 2 - 1))
                                            Dim Pnt As New Geometry.Point3d(eaNde, nthNde, 0)
                                            prjX.TransformPoint(Pnt)
                                            If nwCrd.Length > 0 Then nwCrd.Append(" ")
                                            nwCrd.Append(String.Format("{0} {1}",
                                                                       Pnt.Y, Pnt.X))
                                        Next

                                        ' Place Into List 
                                        crdLst.InnerText = nwCrd.ToString

                                    Next
                                End If

                            Next
                        Next

                        ' Save Changes to XML Document
                        xDoc.Save(TarFil.Text)

                        Finally
                            ' Restoring the culture in Finally brings the saved culture back even
                            ' when a node is missing or a number fails to parse.
                            System.Threading.Thread.CurrentThread.CurrentCulture = OldCul
                        End Try

                    End Using

                    ' Reached only when the XML has been saved without an exception.
                    myTrans.Commit()

                End Using

                ' Display Time Taken
                ActEdt.
                    EchoString("DS> Processing LandXML File ... " &
                                Now.Subtract(StrDat).TotalSeconds.ToString("0.0000 Seconds"), True)
                ' Update User Screen
                GenSystem.DoEvents()

                ' The form closes only after a successful run, and closing raises FormClosing,
                ' which stores both codes.
                Close()

            Else
                MsgBox("No Target File Designated",
                       MsgBoxStyle.Exclamation,
                       Text)
            End If
        Else
            ' The source is checked before the target, so when both are blank only this message
            ' appears.
            MsgBox("No Source File Designated",
                   MsgBoxStyle.Exclamation,
                   Text)
        End If

    End Sub

    ''' <summary>
    ''' Cancel, Escape and a successful Accept all leave through Close, so each of them saves the
    ''' codes in FormClosing.
    ''' </summary>
    Private Sub Cancel_Click _
        (ByVal sender As Object,
         ByVal e As System.EventArgs) _
         Handles Cancel.Click

        Close()

    End Sub

    ''' <summary>
    ''' Both code fields are written under ObjKey on every close, whatever the outcome, and
    ''' MainForm_Load reads them back under the same key.
    ''' </summary>
    Private Sub MainForm_FormClosing _
        (ByVal sender As Object,
        ByVal e As System.Windows.Forms.FormClosingEventArgs) _
        Handles Me.FormClosing

        Call GenRegistry.RegPutValue("MapWorks",
                         ObjKey, "SrcCod", SrcCod.Text)
        Call GenRegistry.RegPutValue("MapWorks",
                         ObjKey, "TarCod", TarCod.Text)

    End Sub

    Private Sub MainForm_KeyDown _
        (ByVal sender As Object,
         ByVal e As System.Windows.Forms.KeyEventArgs) _
         Handles MyBase.KeyDown

        ' KeyPreview, set in MainForm_Load, lets the form see Escape before the focused control
        ' handles it.
        If e.KeyCode = Keys.Escape Then Close()

    End Sub

    ''' <summary>
    ''' Restores the last codes from the registry, with blank as the default. It then runs both
    ''' Validated handlers directly, so SrcDet, TarDet and the display fields are filled before the
    ''' user acts.
    ''' </summary>
    Private Sub MainForm_Load _
        (ByVal sender As Object,
         ByVal e As System.EventArgs) _
         Handles MyBase.Load

        ' The dark colour scheme is applied only when the editor reports a dark theme.
        If SupExtEditor.DarkTheme(ActEdt) Then
            GenForms.SetDark(Me, AppSupport.AppUseBlu)
        End If

        ' Don't Change Title in Debug Mode
        If Not Debugger.IsAttached Then Text = "MapWorks " & Text

        ' Define Input Fields
        SrcCod.Text = CStr(GenRegistry.RegGetValue("MapWorks",
                                       ObjKey, "SrcCod", ""))
        TarCod.Text = CStr(GenRegistry.RegGetValue("MapWorks",
                                       ObjKey, "TarCod", ""))

        ' Simulate Validation
        SrcCod_Validated(Nothing, Nothing)
        ' Calling the handlers with Nothing arguments works because neither handler reads sender
        ' or e. A blank saved code leaves its record Nothing.
        TarCod_Validated(Nothing, Nothing)

        ' With a debugger attached, fixed sample files and codes replace the restored values and
        ' are validated again. The title also keeps its designer text in that case.
        If Debugger.IsAttached Then

            SrcFil.Text = "D:\Temp\NH83.xml"
            SrcCod.Text = "NH83"
            SrcCod_Validated(Nothing, Nothing)
            TarFil.Text = "D:\Temp\NH.xml"
            TarCod.Text = "NH"
            TarCod_Validated(Nothing, Nothing)

        End If

        ' Set Key FOCUS
        KeyPreview = True

        ' Load Form Flag
        IsInit = False

        Accept.Focus()

    End Sub

    Private Sub ShoHlp_Click _
        (ByVal sender As Object,
         ByVal e As System.EventArgs) _
         Handles ShoHlp.Click

        ' Help is requested with ObjKey, the same key used for the stored settings.
        SupExtEditor.ShowHelp(ActEdt, ObjKey)

    End Sub

    ''' <summary>
    ''' Resolves the text in the source code field into a system record and fills the number, unit
    ''' and description fields. A numeric entry is taken as an EPSG number and swapped for its alias
    ''' first. A blank entry clears the display fields but leaves SrcDet as it was.
    ''' </summary>
    Private Sub SrcCod_Validated _
        (ByVal sender As Object,
         ByVal e As System.EventArgs) _
         Handles SrcCod.Validated

        ' Validate Code
        If GenStrings.IsValid(SrcCod.Text) Then
            ' Check for Numberic
            If IsNumeric(SrcCod.Text) Then SrcCod.Text = Project.FindAliasFromEpsg(CInt(SrcCod.Text))
            ' Manage Source Details
            SrcDet = Project.SystemDetails(SrcCod.Text)
            ' When the lookup is not valid, the fields keep their previous text and SrcDet holds
            ' the failed record.
            If SrcDet.ValRes Then
                SrcCod.Text = SrcDet.AutCod
                SrcNum.Text = SrcDet.EpsCod
                ' Manage Validated Projection
                If SrcDet.SysTyp = "P" Then
                    ' Only projected systems, those with SysTyp P, get a unit label here. Codes 2
                    ' and 6 map to FOOT and METER, and any other code leaves the label as it was.
                    Select Case SrcDet.UniVal
                        Case 2 : SrcUni.Text = "FOOT"
                        Case 6 : SrcUni.Text = "METER"
                    End Select
                    ' The Tag keeps the raw unit code for projected systems and 0 for all others.
                    SrcUni.Tag = SrcDet.UniVal
                Else
                    SrcUni.Tag = 0
                End If
                SrcDes.Text = SrcDet.DesStr
                ' Check for Units
                If GenStrings.IsValid(SrcUni.Text) Then
                    ' The description is built from DesStr, then a space and the unit label passed
                    ' through ToCase with the Title method, then a slash and SysRef when SysRef is
                    ' not blank.
                    SrcDes.Text &= " " & GenStrings.ToCase(SrcUni.Text, GenStrings.CaseMethod.Title)
                End If
                ' Check for Reference
                If GenStrings.IsValid(SrcDet.SysRef) Then
                    SrcDes.Text &= " / " & SrcDet.SysRef
                End If
            End If
        Else
            SrcNum.Text = ""
            SrcUni.Text = ""
            SrcDes.Text = ""
        End If

    End Sub

    ''' <summary>
    ''' Opens the system picker seeded with the current code. A non-blank pick replaces the code and
    ''' is validated at once, since setting Text does not raise Validated.
    ''' </summary>
    Private Sub SrcDia_Click _
        (ByVal sender As Object,
         ByVal e As System.EventArgs) _
         Handles SrcDia.Click

        ' Display Selection
        Dim Rst As String = Project.SelectSystem(SrcCod.Text)
        If GenStrings.IsValid(Rst) Then
            ' Define Value
            SrcCod.Text = Rst
            ' View Result
            SrcCod_Validated(Nothing, Nothing)
        End If

    End Sub

    ''' <summary>
    ''' Picks the source file and proposes a target path next to it.
    ''' </summary>
    Private Sub SrcSel_Click _
        (ByVal sender As Object,
         ByVal e As System.EventArgs) _
         Handles SrcSel.Click

        Using fls As New OpenFileDialog()
            With fls
                .Filter = "LandXml Files (*.xml)|*.xml"
                .Title = "Specify Output File"
                .InitialDirectory = ActEdt.DwgPath
                If .ShowDialog() = Windows.Forms.DialogResult.OK Then
                    SrcFil.Text = .FileName
                    ' The proposed target keeps the folder and adds " (Projected)" to the base
                    ' name, so site.xml gives site (Projected).xml.
                    TarFil.Text = System.IO.Path.GetDirectoryName(.FileName) & "\" &
                        System.IO.Path.GetFileNameWithoutExtension(.FileName) & " (Projected).xml"
                End If
            End With
        End Using

    End Sub

    ''' <summary>
    ''' Mirrors SrcCod_Validated for the target field. The TarDet set here decides which Units
    ''' element Accept_Click writes.
    ''' </summary>
    Private Sub TarCod_Validated _
        (ByVal sender As Object,
         ByVal e As System.EventArgs) _
         Handles TarCod.Validated

        ' Validate Code
        If GenStrings.IsValid(TarCod.Text) Then
            ' Check for Numberic
            If IsNumeric(TarCod.Text) Then TarCod.Text = Project.FindAliasFromEpsg(CInt(TarCod.Text))
            ' Manage Target Details
            TarDet = Project.SystemDetails(TarCod.Text)
            ' As for the source, a failed lookup leaves the fields unchanged and TarDet holding
            ' the failed record.
            If TarDet.ValRes Then
                TarCod.Text = TarDet.AutCod
                TarNum.Text = TarDet.EpsCod
                ' Manage Validated Projection
                If TarDet.SysTyp = "P" Then
                    Select Case TarDet.UniVal
                        Case 2 : TarUni.Text = "FOOT"
                        Case 6 : TarUni.Text = "METER"
                    End Select
                    TarUni.Tag = TarDet.UniVal
                Else
                    TarUni.Tag = 0
                End If
                TarDes.Text = TarDet.DesStr
                ' Check for Units
                If GenStrings.IsValid(TarUni.Text) Then
                    TarDes.Text &= " " & GenStrings.ToCase(TarUni.Text, GenStrings.CaseMethod.Title)
                End If
                ' Check for Reference
                If GenStrings.IsValid(TarDet.SysRef) Then
                    TarDes.Text &= " / " & TarDet.SysRef
                End If
            End If
        Else
            TarNum.Text = ""
            TarUni.Text = ""
            TarDes.Text = ""
        End If

    End Sub

    ''' <summary>
    ''' Mirrors SrcDia_Click: a non-blank pick becomes the target code and is validated straight
    ''' away.
    ''' </summary>
    Private Sub TarDia_Click _
        (ByVal sender As Object,
         ByVal e As System.EventArgs) _
         Handles TarDia.Click

        ' Display Selection
        Dim Rst As String = Project.SelectSystem(TarCod.Text)
        If GenStrings.IsValid(Rst) Then
            ' Define Value
            TarCod.Text = Rst
            ' View Result
            TarCod_Validated(Nothing, Nothing)
        End If

    End Sub

    ''' <summary>
    ''' Lets the user override the proposed target path, and cancelling the dialog keeps the current
    ''' text.
    ''' </summary>
    Private Sub TarSel_Click _
        (ByVal sender As Object,
         ByVal e As System.EventArgs) _
         Handles TarSel.Click

        Using fls As New SaveFileDialog()
            With fls
                .Filter = "LandXml Files (*.xml)|*.xml"
                .Title = "Specify Output File"
                .InitialDirectory = ActEdt.DwgPath
                If .ShowDialog() = Windows.Forms.DialogResult.OK Then
                    TarFil.Text = .FileName
                End If
            End With
        End Using

    End Sub

#End Region

End Class
