' Collects metadata from a set of drawing files and writes it out in one of four ways: a CSV file,
' outlines in the active drawing, a KML file or an HTML report. Accept_Click does the work. It
' gathers paths from a folder search or a picked list. It then opens each usable drawing as a side
' database and reads its name, fingerprint, extents, thumbnail, coordinate system and summary
' properties into a DataRecord. Finally it passes the list to whichever target is checked. The
' other handlers keep the form's controls consistent, and Load and FormClosing restore and save
' the checkbox choices in the registry under ObjKey.
Imports System.IO
Imports System.Windows.Forms
Imports DotNetSupp
Imports IntelliCAD.EditorInput
Imports Teigha.Geometry
Imports Teigha.DatabaseServices

''' <summary>
''' One instance serves one harvest. Accept closes the form after output is produced, and checkbox
''' choices carry to the next instance only through the registry.
''' </summary>
Public Class PrjDwgHarvest

    ''' <summary>
    ''' Coordinate system code of the active drawing, filled by Load from Project.DwgCodeGet. When
    ''' it is not valid, Load disables the drawing target. The drawing output compares each record's
    ''' code with it, ignoring case, to decide whether extents must be transformed.
    ''' </summary>
    Private DwgSys As String = ""
    ''' <summary>
    ''' Registry sub-key for the saved checkbox choices and also the topic passed to ShowHelp, so
    ''' both share one name.
    ''' </summary>
    Private ObjKey As String = "PrjDwgHar"

    '
    '
    '   Initialize Form
    '
    Public Sub New()

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.

    End Sub

    '
    '
    '   Data Record
    '
    Private Structure DataRecord

        '   Public Interface
        Dim DwgNam As String              'Drawing Name
        ''' <summary>
        ''' Fingerprint GUID with its braces removed. The KML output uses it as the folder name and,
        ''' with hyphens also removed, as the polygon name.
        ''' </summary>
        Dim DwgSig As String            'Drawing Signature
        ''' <summary>
        ''' Coordinate system code read from the drawing's MapWorks/ProjCode xrecord. It stays empty
        ''' when no xrecord comes back or its version tag is not recognized, and the KML output
        ''' skips such records.
        ''' </summary>
        Dim CrdSys As String
        ''' <summary>
        ''' Taken from the drawing header extents as stored, with no transformation. Y is written as
        ''' northing and X as easting in every output.
        ''' </summary>
        Dim MinPnt As Point3d          'Minimum Extent
        Dim MaxPnt As Point3d          'Maximum Extent
        ''' <summary>
        ''' Thumbnail from the drawing. When it is Nothing, the KML description simply has no image
        ''' cell.
        ''' </summary>
        Dim PrvBmp As System.Drawing.Bitmap
        ''' <summary>
        ''' Keys all end in a colon. The eight summary fields go in first, then custom properties
        ''' whose colon-suffixed name is not already a key, so a custom property called Title is
        ''' dropped in favor of the summary Title.
        ''' </summary>
        Dim PrpDat As Dictionary(Of String, String)         'Property Data

    End Structure

    '
    '
    '   Events
    '
    Private Sub Accept_Click(sender As Object, e As EventArgs) Handles Accept.Click

        '...validate ...
        If GenStrings.IsValid(Me.TarFil.Text) Or Me.TarDwg.Checked Then

            '   Variables
            Dim DlgMsg As String = ""
            ' Accept_Click runs in stages. An output file must be named unless the drawing target
            ' is checked. The chosen source fills DwgLst, each drawing is read into a record, and
            ' the records go to the checked target. Setting DlgMsg stops the later stages, and the
            ' message box near the end shows it.
            Dim DwgLst As New List(Of String)

            '...points from folder...
            If Me.OptFol.Checked Then

                '...check ...
                If GenStrings.IsValid(Me.FolNam.Text) Then

                    '   Variables
                    Dim FilSet() As String

                    '...get list of point files...
                    FilSet = Directory.GetFiles(Me.FolNam.Text, "*.dwg", System.IO.SearchOption.AllDirectories)

                    '...create list...
                    '   Microsoft says this list will be sorted, but I can't seem
                    '   to rely on that.  I can't find a statement for .Net FW 2.0
                    '   &/or higher so ...
                    '   http://msdn.microsoft.com/en-us/library/e7kyk2f4.aspx 
                    DwgLst.AddRange(FilSet)

                Else

                    '...no starting folder ...
                    DlgMsg = "No Top Folder Specified"

                End If

                '...file names ...
            ElseIf Me.OptFil.Checked Then

                '...check ...
                If Me.FilLst.Items.Count > 0 Then

                    '   Variables
                    Dim EntNam As String

                    '...loop through the files...
                    For Each EntNam In Me.FilLst.Items

                        ' The For Each variable type casts each list item to String. Paths are
                        ' taken in list order, and each one's validity is tested further down.
                        DwgLst.Add(EntNam)

                    Next

                Else

                    '...no files ...
                    DlgMsg = "No Point Files Selected"

                End If

            End If

            '...good so far ...
            If Not GenStrings.IsValid(DlgMsg) Then

                '...check ...
                If DwgLst.Count > 0 Then

                    '...parse data...
                    '
                    '   Point files
                    Dim PrvLst As New List(Of DataRecord)
                    '   Loop through the files and line 'em up
                    For Each FilNam As String In DwgLst

                        '   Variables
                        Dim RecDat As DataRecord
                        ' Holds the active document's database so the working database can be
                        ' pointed back to it once the side database has been read.
                        Dim CurDbs As Database

                        '   Report
                        EchoString(ActEdt, "DS> Processing [" & FilNam & "]", True)

                        '   Test validity of target drawing
                        Dim ReportString As String = ""
                        ' The tests run in order and the first one that fails names the reason, so
                        ' a read-only drawing that also has a lock file is reported as locked.
                        If Not File.Exists(FilNam) Then
                            ReportString = "Skipped, Drawing File Missing!"
                        ElseIf File.Exists(Path.ChangeExtension(FilNam, ".dwl")) Then
                            ' Path.ChangeExtension swaps only the extension, so for a drawing at
                            ' C:\Jobs\Site.dwg the lock file looked for is C:\Jobs\Site.dwl in the
                            ' same folder.
                            ReportString = "Skipped, Drawing Lock Found!"
                        ElseIf (File.GetAttributes(FilNam) And FileAttributes.ReadOnly) = FileAttributes.ReadOnly Then
                            ReportString = "Skipped, Drawing is Read Only!"
                        ElseIf DwgVersInt(FilNam) > VersionNum(ActEdt) Then
                            ' Compares DwgVersInt of the file with VersionNum of the editor. A
                            ' file reporting a larger number is skipped rather than opened.
                            ReportString = "Skipped, Drawing Version Higher!"
                        End If
                        ' An empty ReportString means all four tests passed. Otherwise the reason
                        ' is echoed in the Else branch and no record is made.
                        If ReportString.Length = 0 Then

                            ' VB keeps a local declared inside a loop across passes, so the record
                            ' is rebuilt here. Without it, a thumbnail, coordinate system or
                            ' properties from the previous drawing would carry into this one.
                            ' A drawing with no system keeps an empty code (the drawing output compares it).
                            RecDat = New DataRecord With {.CrdSys = ""}

                            '   Open drawing in point file.
                            CurDbs = IntelliCAD.ApplicationServices.Core.Application.DocumentManager.MdiActiveDocument.Database
                            ' Database(False, True) creates a database with no default contents
                            ' and no document attached, ready for ReadDwgFile to fill. The Using
                            ' disposes it when the block ends.
                            Using TmpDbs = New Database(False, True)

                                ' FileShare.Read lets other processes keep reading the file while
                                ' it is open here. Code-page conversion is not allowed and no
                                ' password is given.
                                TmpDbs.ReadDwgFile(FilNam, FileShare.Read, False, Nothing)
                                ' The transaction only reads and is never committed, so disposing
                                ' it rolls back. Inside it the working database points at this
                                ' drawing, so helpers that use the working database read it. It is
                                ' handed back to CurDbs after both Using blocks end.
                                Using Trans As Transaction = TmpDbs.TransactionManager.StartTransaction()

                                    '   Acts like Active Database so our routines will operate on the desired Database
                                    HostApplicationServices.WorkingDatabase = TmpDbs

                                    '   Name, Timestamp, etc
                                    RecDat.DwgNam = TmpDbs.Filename
                                    ' A fingerprint written as {xxxxxxxx-...} becomes xxxxxxxx-...
                                    ' by dropping both braces; the hyphens stay.
                                    RecDat.DwgSig = TmpDbs.FingerprintGuid.Replace("{", "").Replace("}", "")

                                    '   Thumbnail
                                    RecDat.PrvBmp = TmpDbs.ThumbnailBitmap

                                    '   Extents
                                    Dim ResBuf As ResultBuffer
                                    ' Extmin and Extmax are read as stored in the drawing header;
                                    ' nothing here recomputes them.
                                    RecDat.MinPnt = TmpDbs.Extmin
                                    RecDat.MaxPnt = TmpDbs.Extmax

                                    '   CrdSys
                                    ResBuf = SupExtDatabase.XRecordGet(TmpDbs, "MapWorks", "ProjCode")

                                    ' The xrecord holds a version tag in its first value and the
                                    ' code in its second. When no xrecord comes back, CrdSys stays
                                    ' empty.
                                    If ResBuf IsNot Nothing Then
                                        If ResBuf.AsArray(0).Value.ToString = "2.0A" Then
                                            ' Tag 2.0A stores an EPSG number, which
                                            ' FindAliasFromEpsg turns into the alias code the
                                            ' outputs work with.
                                            Dim EpsCod As Integer = CType(ResBuf.AsArray(1).Value, Integer)
                                            RecDat.CrdSys = Project.FindAliasFromEpsg(EpsCod)
                                        ElseIf ResBuf.AsArray(0).Value.ToString = "7.0" Then
                                            ' Tag 7.0 stores the code itself as text. Any other
                                            ' tag leaves CrdSys empty.
                                            RecDat.CrdSys = CType(ResBuf.AsArray(1).Value, String)
                                        End If
                                    End If

                                    '   Properties
                                    Dim SumInf As New DatabaseSummaryInfoBuilder(TmpDbs.SummaryInfo)
                                    If SumInf IsNot Nothing Then
                                        ' A new dictionary per drawing, so property sets never mix
                                        ' between records.
                                        RecDat.PrpDat = New Dictionary(Of String, String)

                                        ' These fixed keys are added before the custom properties,
                                        ' so they win any name clash checked below.
                                        RecDat.PrpDat.Add("Title:", SumInf.Title)
                                        RecDat.PrpDat.Add("Subject:", SumInf.Subject)
                                        RecDat.PrpDat.Add("Author:", SumInf.Author)
                                        RecDat.PrpDat.Add("Keywords:", SumInf.Keywords)
                                        RecDat.PrpDat.Add("Comments:", SumInf.Comments)
                                        RecDat.PrpDat.Add("LastSavedBy:", SumInf.LastSavedBy)
                                        RecDat.PrpDat.Add("RevisionNumber:", SumInf.RevisionNumber)
                                        RecDat.PrpDat.Add("HyperlinkBase:", SumInf.HyperlinkBase)

                                        ' The custom property table is a non-generic dictionary,
                                        ' so each entry comes back as a DictionaryEntry whose key
                                        ' and value are joined as objects.
                                        Dim Dicenm As System.Collections.IDictionaryEnumerator = SumInf.CustomPropertyTable.GetEnumerator()
                                        While Dicenm.MoveNext()
                                            Dim Kvp As System.Collections.DictionaryEntry = Dicenm.Current
                                            ' Custom names get the same colon suffix as the fixed
                                            ' keys. A duplicate such as Author becomes Author: and
                                            ' is skipped rather than making Add throw.
                                            If Not RecDat.PrpDat.ContainsKey(Kvp.Key & ":") Then
                                                RecDat.PrpDat.Add(Kvp.Key & ":", Kvp.Value)
                                            End If
                                        End While

                                    End If

                                End Using

                            End Using

                            '   Close out
                            HostApplicationServices.WorkingDatabase = CurDbs

                            ' DataRecord is a Structure, so Add stores a copy of its fields, and
                            ' the rebuild on the next pass does not change the stored entry.
                            PrvLst.Add(RecDat)

                        Else
                            ' Skipped drawings only get this echo. They still count in the total
                            ' reported after the loop, which uses DwgLst.Count rather than the
                            ' number of records.
                            EchoString(ActEdt, "DS> " & ReportString, True)
                        End If

                    Next

                    '   Report
                    EchoString(ActEdt, "DS> Processed Total of (" & DwgLst.Count & ") Files", True)

                    '...save or view...
                    '       - Check to insure there is/are point(s) to record
                    '       - Loop through list of points and build desired data structure
                    '       - write data file (.csv) or create CAD drawing (.dwg)
                    If PrvLst.Count > 0 Then

                        '   Save to file
                        If Me.TarCsv.Checked Then

                            '...set up file to be written...
                            Using CsvOut As New StreamWriter(Me.TarFil.Text, False, System.Text.Encoding.Default)

                                '   Header record
                                CsvOut.WriteLine("Name,CrdSys,MinNor,MinEas,MinElv,MaxNor,MaxEas,MaxElv,Properties")

                                '   Loop through file and write records
                                For Each DwgDat As DataRecord In PrvLst

                                    '   Variables
                                    Dim WrkRec As String = ""

                                    '   Data /header list must stay in synch if things are added here
                                    WrkRec = WrkRec & GenStrings.InQuotes(DwgDat.DwgNam, """") & ","
                                    ' Field order must match the header: name and system, then
                                    ' northing (Y), easting (X) and elevation (Z) for the minimum
                                    ' corner and again for the maximum. InQuotes wraps the text
                                    ' fields in double quotes.
                                    WrkRec = WrkRec & GenStrings.InQuotes(DwgDat.CrdSys, """") & ","
                                    ' InvariantCulture keeps a dot as the decimal mark, so 1234.5
                                    ' is written as 1234.5 even where the locale would give 1234,5
                                    ' and split the field.
                                    WrkRec = WrkRec & DwgDat.MinPnt.Y.ToString(System.Globalization.CultureInfo.InvariantCulture) & ","
                                    WrkRec = WrkRec & DwgDat.MinPnt.X.ToString(System.Globalization.CultureInfo.InvariantCulture) & ","
                                    WrkRec = WrkRec & DwgDat.MinPnt.Z.ToString(System.Globalization.CultureInfo.InvariantCulture) & ","
                                    WrkRec = WrkRec & DwgDat.MaxPnt.Y.ToString(System.Globalization.CultureInfo.InvariantCulture) & ","
                                    WrkRec = WrkRec & DwgDat.MaxPnt.X.ToString(System.Globalization.CultureInfo.InvariantCulture) & ","
                                    WrkRec = WrkRec & DwgDat.MaxPnt.Z.ToString(System.Globalization.CultureInfo.InvariantCulture) & ","
                                    If DwgDat.PrpDat IsNot Nothing Then
                                        For Each PrpKvp As KeyValuePair(Of String, String) In DwgDat.PrpDat
                                            ' All properties share the last field. Each key is
                                            ' followed directly by its value and then a space, as
                                            ' in Title:Site Plan Subject:Grading.
                                            WrkRec = WrkRec & PrpKvp.Key & PrpKvp.Value & " "
                                        Next
                                    End If

                                    '   Write the record
                                    CsvOut.WriteLine(WrkRec)

                                Next

                                '   Close the file
                                CsvOut.Close()

                            End Using

                            '   Report
                            EchoString(ActEdt, "DS> Total of (" & PrvLst.Count.ToString & ") records written to file.", True)

                        ElseIf Me.TarDwg.Checked Then

                            ' All outlines and labels for this target are added in one transaction
                            ' on the active database and appear only if the Commit at the end is
                            ' reached.
                            Using Trans As Transaction =
                                SupExtDatabase.ActDbs.TransactionManager.StartTransaction

                                '   Variables
                                Dim DbtBlk As BlockTableRecord

                                '...get model space...
                                DbtBlk = SupExtDatabase.ModelSpace(SupExtDatabase.ActDbs, OpenMode.ForWrite)

                                '...loop through list and draw rectangles representing each point file
                                For Each DwgDat As DataRecord In PrvLst

                                    '   Proceed if we have extents
                                    If SupExtPoint3d.IsValid(DwgDat.MinPnt) AndAlso SupExtPoint3d.IsValid(DwgDat.MaxPnt) Then

                                        '   Create Variables
                                        Dim DwgExt As New Extents3d(DwgDat.MinPnt, DwgDat.MaxPnt)
                                        Dim DwgPnt As List(Of Point3d)
                                        Dim DwgPoly As Polyline
                                        Dim DwgMtx As MText
                                        Dim DwgTxt As String

                                        '...transform extents...
                                        If Not DwgDat.CrdSys.ToUpper.Equals(DwgSys.ToUpper) Then
                                            ' Runs only when the record's code differs from DwgSys
                                            ' ignoring case, so codes written ab12 and AB12 count
                                            ' as the same and skip the transform.
                                            DwgExt = Project.TransformExtents(DwgDat.CrdSys, DwgSys, DwgExt)
                                        End If

                                        '...create polyline...
                                        DwgPnt = SupExtExtents3d.Points2D(DwgExt)
                                        ' The extents, transformed where needed, become a point
                                        ' list that is added to model space as a lightweight
                                        ' polyline.
                                        DwgPoly = SupExtBlockRec.AddLwPolyline(DbtBlk, DwgPnt, Nothing)
                                        ' Closing the polyline joins the last point back to the
                                        ' first, so the outline is a closed shape.
                                        DwgPoly.Closed = True

                                        '...add mtext...
                                        DwgTxt = ""
                                        ' In MText a backslash starts a formatting code, so path
                                        ' separators are turned into slashes. \P is the MText
                                        ' paragraph break that puts each field on its own line.
                                        DwgTxt = DwgTxt & "Name: " & DwgDat.DwgNam.Replace("\", "/") & "\P"
                                        DwgTxt = DwgTxt & "CrdSys: " & DwgDat.CrdSys & "\P"
                                        ' The label shows the untransformed extents from the
                                        ' record. Plain concatenation formats these numbers with
                                        ' the current culture.
                                        DwgTxt = DwgTxt & "MinNorth: " & DwgDat.MinPnt.Y & "\P"
                                        DwgTxt = DwgTxt & "MinEast: " & DwgDat.MinPnt.X & "\P"
                                        DwgTxt = DwgTxt & "MinElev: " & DwgDat.MinPnt.Z & "\P"
                                        DwgTxt = DwgTxt & "MaxNorth: " & DwgDat.MaxPnt.Y & "\P"
                                        DwgTxt = DwgTxt & "MaxEast: " & DwgDat.MaxPnt.X & "\P"
                                        DwgTxt = DwgTxt & "MaxElev: " & DwgDat.MaxPnt.Z & "\P"
                                        If DwgDat.PrpDat IsNot Nothing Then
                                            For Each PrpKvp As KeyValuePair(Of String, String) In DwgDat.PrpDat
                                                DwgTxt = DwgTxt & PrpKvp.Key & " " & PrpKvp.Value & "\P"
                                            Next
                                        End If
                                        ' The label is centered on the polyline's own extents,
                                        ' with height 0 passed to AddMtext and a middle-center
                                        ' attachment, so it sits in the middle of the outline.
                                        DwgMtx = SupExtBlockRec.AddMtext(DbtBlk, SupExtExtents3d.Center(DwgPoly.GeometricExtents), 0, AttachmentPoint.MiddleCenter, DwgTxt).GetObject(OpenMode.ForRead)

                                    End If

                                Next

                                '   Wrap It
                                Trans.Commit()

                            End Using

                        ElseIf Me.TarKml.Checked Then

                            '   http://code.google.com/apis/kml/documentation/kml_tut.html#using_style
                            '   Used a template generated in GoogleEarth to guide the process here

                            '   Variables
                            Dim TxtKml As New System.Text.StringBuilder(100000)

                            ' The KML text is assembled in memory, starting with a capacity of
                            ' 100000 characters that grows as needed. It is written out only after
                            ' the last folder.
                            TxtKml.AppendLine("<?xml version='1.0' encoding='UTF-8'?>")
                            TxtKml.AppendLine("<kml xmlns='http://earth.google.com/kml/2.2'>")
                            TxtKml.AppendLine(StrDup(1, vbTab) & "<Document>")
                            ' The document name is the output file name without its extension. An
                            ' ampersand is turned into a hyphen because a bare & is not allowed in
                            ' XML text.
                            TxtKml.AppendLine(StrDup(2, vbTab) & "<name>" & System.IO.Path.GetFileNameWithoutExtension(Me.TarFil.Text).Replace("&", "-") & "</name>")

                            '...put in style support ...
                            '   Right now there is no browser logic in Mapworks so
                            '   we gotta revert to a generic ... 

                            '   Push pin yellow
                            TxtKml.AppendLine(StrDup(2, vbTab) & "<Style id='s_ylw-pushpin'>")
                            ' This style belongs to the id s_ylw-pushpin, which each pushpin
                            ' placemark below refers to through its styleUrl.
                            TxtKml.AppendLine(StrDup(3, vbTab) & "<IconStyle>")
                            TxtKml.AppendLine(StrDup(4, vbTab) & "<scale>1.0</scale>")
                            TxtKml.AppendLine(StrDup(4, vbTab) & "<Icon>")
                            TxtKml.AppendLine(StrDup(5, vbTab) & "<href>http://maps.google.com/mapfiles/kml/pushpin/ylw-pushpin.png</href>")
                            TxtKml.AppendLine(StrDup(4, vbTab) & "</Icon>")
                            TxtKml.AppendLine(StrDup(3, vbTab) & "</IconStyle>")
                            TxtKml.AppendLine(StrDup(2, vbTab) & "</Style>")

                            '...loop through the list...
                            For Each DwgDat As DataRecord In PrvLst

                                '...check ...
                                If GenStrings.IsValid(DwgDat.CrdSys) AndAlso SupExtPoint3d.IsValid(DwgDat.MinPnt) AndAlso SupExtPoint3d.IsValid(DwgDat.MaxPnt) Then

                                    '   Variables
                                    Dim DwgPnt As Point3d       'midpoint

                                    '...start folder...
                                    TxtKml.AppendLine(StrDup(2, vbTab) & "<Folder>")
                                    ' Only records with a coordinate system and valid extents
                                    ' reach here, since the others cannot be placed in latitude
                                    ' and longitude. Each drawing gets a folder holding an extents
                                    ' polygon and a pushpin.
                                    TxtKml.AppendLine(StrDup(3, vbTab) & "<name>" & DwgDat.DwgSig & "</name>")

                                    '...create data ...
                                    DwgPnt = SupExtPoint3d.HalfWayTo(DwgDat.MinPnt, DwgDat.MaxPnt)

                                    '   Lat/Long
                                    Dim AncLat As Point3d = Project.TransformPoint(DwgDat.CrdSys, "LL84", DwgPnt)

                                    '   Extents
                                    Dim DwgExt As New Extents3d(DwgDat.MinPnt, DwgDat.MaxPnt)
                                    ' The extents box is transformed to LL84 for the polygon, as
                                    ' the midpoint was for the pin. Downstream, X is read as
                                    ' longitude and Y as latitude.
                                    Dim DwgPlg As List(Of Point3d) = SupExtExtents3d.Points2D(Project.TransformExtents(DwgDat.CrdSys, "LL84", DwgExt))
                                    ' A KML LinearRing must end on its first coordinate, so the
                                    ' first point is appended again to close the ring.
                                    DwgPlg.Add(DwgPlg.Item(0))

                                    '   Extents Polygon
                                    TxtKml.AppendLine(StrDup(3, vbTab) & "<Placemark>")
                                    TxtKml.AppendLine(StrDup(4, vbTab) & "<Polygon>")
                                    TxtKml.AppendLine(StrDup(5, vbTab) & "<name>" & DwgDat.DwgSig.Replace("-", "") & "</name>")
                                    TxtKml.AppendLine(StrDup(5, vbTab) & "<altitudeMode>clampToGround</altitudeMode>")
                                    TxtKml.AppendLine(StrDup(5, vbTab) & "<outerBoundaryIs>")
                                    TxtKml.AppendLine(StrDup(6, vbTab) & "<LinearRing>")
                                    TxtKml.AppendLine(StrDup(7, vbTab) & "<coordinates>")
                                    For VerTec As Integer = 0 To DwgPlg.Count - 1
                                        ' Each vertex is written as the XY text from ToStringXY
                                        ' followed by Z formatted by FormatSig with 16. KML reads
                                        ' the three values as longitude, latitude and altitude.
                                        TxtKml.AppendLine(StrDup(8, vbTab) & SupExtPoint3d.ToStringXY(DwgPlg(VerTec)) & "," & GenFormat.FormatSig(DwgPlg(VerTec).Z, 16))
                                    Next
                                    TxtKml.AppendLine(StrDup(7, vbTab) & "</coordinates>")
                                    TxtKml.AppendLine(StrDup(6, vbTab) & "</LinearRing>")
                                    TxtKml.AppendLine(StrDup(5, vbTab) & "</outerBoundaryIs>")
                                    TxtKml.AppendLine(StrDup(4, vbTab) & "</Polygon>")
                                    '   Style
                                    TxtKml.AppendLine(StrDup(4, vbTab) & "<Style>")
                                    TxtKml.AppendLine(StrDup(5, vbTab) & "<LineStyle>")
                                    ' KML colors put the alpha byte first. The outline uses ff
                                    ' (opaque), and the fill below uses 4c (76 of 255, about 30
                                    ' percent) with the same remaining bytes, so the fill is a
                                    ' see-through version of the outline color.
                                    TxtKml.AppendLine(StrDup(6, vbTab) & "<color>ff00ffff</color>")
                                    TxtKml.AppendLine(StrDup(6, vbTab) & "<width>2</width>")
                                    TxtKml.AppendLine(StrDup(5, vbTab) & "</LineStyle>")
                                    TxtKml.AppendLine(StrDup(5, vbTab) & "<PolyStyle>")
                                    TxtKml.AppendLine(StrDup(6, vbTab) & "<color>4c00ffff</color>")
                                    TxtKml.AppendLine(StrDup(5, vbTab) & "</PolyStyle>")
                                    TxtKml.AppendLine(StrDup(4, vbTab) & "</Style>")
                                    TxtKml.AppendLine(StrDup(3, vbTab) & "</Placemark>")

                                    '...pushpin ...
                                    TxtKml.AppendLine(StrDup(3, vbTab) & "<Placemark>")
                                    ' The file name is HTML-encoded so characters such as & or <
                                    ' in it do not break the XML.
                                    TxtKml.AppendLine(StrDup(4, vbTab) & "<name>" & System.Net.WebUtility.HtmlEncode(System.IO.Path.GetFileNameWithoutExtension(DwgDat.DwgNam)) & "</name>")
                                    '   Description
                                    TxtKml.Append(StrDup(4, vbTab) & "<description><![CDATA[<table>")
                                    ' The description is raw HTML inside CDATA, so its markup
                                    ' needs no XML escaping. A thumbnail, when present, is
                                    ' embedded as base64 PNG data rather than linked.
                                    If DwgDat.PrvBmp IsNot Nothing Then
                                        TxtKml.Append("<td colspan='2'><img src='data:image/png;base64," & GenImage.ToBase64(DwgDat.PrvBmp) & "'></td>")
                                    End If
                                    TxtKml.Append("<tr><td colspan='2' align='center'><b><a href='file:///" & System.Net.WebUtility.HtmlEncode(DwgDat.DwgNam) & "'>" & System.Net.WebUtility.HtmlEncode(DwgDat.DwgNam) & "</a></b></td></tr>")
                                    TxtKml.Append("<tr><td align='right'>Min&nbsp;Northing:</td><td><b>" & DwgDat.MinPnt.Y.ToString & "</b></td></tr>")
                                    TxtKml.Append("<tr><td align='right'>Min&nbsp;Easting:</td><td><b>" & DwgDat.MinPnt.X.ToString & "</b></td></tr>")
                                    TxtKml.Append("<tr><td align='right'>Min&nbsp;Elevation:</td><td><b>" & DwgDat.MinPnt.Z.ToString & "</b></td></tr>")
                                    TxtKml.Append("<tr><td align='right'>Max&nbsp;Northing:</td><td><b>" & DwgDat.MaxPnt.Y.ToString & "</b></td></tr>")
                                    TxtKml.Append("<tr><td align='right'>Max&nbsp;Easting:</td><td><b>" & DwgDat.MaxPnt.X.ToString & "</b></td></tr>")
                                    TxtKml.Append("<tr><td align='right'>Max&nbsp;Elevation:</td><td><b>" & DwgDat.MaxPnt.Z.ToString & "</b></td></tr>")
                                    ' The hemisphere letter comes from the sign: a latitude of
                                    ' 51.5 gets N and -33.9 gets S, while exactly 0 falls to S
                                    ' (and to W for longitude).
                                    TxtKml.Append("<tr><td align='right'>Latitude:</td><td><b>" & GenFormat.FmtDmsAng(AncLat.Y, 2) & IIf(AncLat.Y > 0, " N", " S") & "</b></td></tr>")
                                    TxtKml.Append("<tr><td align='right'>Longitude:</td><td><b>" & GenFormat.FmtDmsAng(AncLat.X, 2) & IIf(AncLat.X > 0, " E", " W") & "</b></td></tr>")
                                    '...add properties ...
                                    If DwgDat.PrpDat IsNot Nothing Then
                                        ' A row of two rules separates the fixed fields from the
                                        ' properties.
                                        TxtKml.Append("<tr><td><hr></td><td><hr></td></tr>")
                                        For Each PrpKvp As KeyValuePair(Of String, String) In DwgDat.PrpDat
                                            Dim WrkStr As String = "<tr><td nowrap align='right'>" & System.Net.WebUtility.HtmlEncode(PrpKvp.Key) & "</td><td><b>" & System.Net.WebUtility.HtmlEncode(PrpKvp.Value) & "</b></td></tr>"
                                            TxtKml.Append(WrkStr)
                                        Next
                                    End If
                                    ' Closes the table, the CDATA section and the description
                                    ' element. Append adds no line end, so vbCrLf ends the line
                                    ' here.
                                    TxtKml.Append("</table>" & "]" & "]" & ">" & "</desc" & "ription>" & vbCrLf)

                                    TxtKml.AppendLine(StrDup(4, vbTab) & "<styleUrl>")
                                    ' Refers to the shared style defined at the top of the
                                    ' document by its id, with the leading #.
                                    TxtKml.AppendLine(StrDup(5, vbTab) & "#s_" & "ylw-pushpin")
                                    TxtKml.AppendLine(StrDup(4, vbTab) & "</styleUrl>")
                                    TxtKml.AppendLine(StrDup(4, vbTab) & "<Point>")
                                    TxtKml.AppendLine(StrDup(5, vbTab) & "<coordinates>")
                                    ' The pin goes at the transformed midpoint, not at either
                                    ' corner.
                                    TxtKml.AppendLine(StrDup(6, vbTab) & SupExtPoint3d.ToStringXY(AncLat, ""))
                                    TxtKml.AppendLine(StrDup(5, vbTab) & "</coordinates>")
                                    TxtKml.AppendLine(StrDup(4, vbTab) & "</Point>")
                                    TxtKml.AppendLine(StrDup(3, vbTab) & "</Placemark>")

                                    '...wrap ...
                                    TxtKml.AppendLine(StrDup(2, vbTab) & "</Folder>")

                                    '...done...
                                End If

                            Next

                            '...wrap ...
                            TxtKml.AppendLine(StrDup(1, vbTab) & "</Document>")
                            ' The finished text is then written in one go as UTF-8, matching the
                            ' encoding named in the XML declaration.
                            TxtKml.AppendLine("</kml>")

                            '...save ...
                            '   Get it ready
                            Using KmlTxt As New StreamWriter(Me.TarFil.Text, False, System.Text.Encoding.UTF8)
                                '   Write it
                                KmlTxt.Write(TxtKml.ToString)
                                '   Wrap it
                                KmlTxt.Close()
                            End Using


                        ElseIf Me.TarRep.Checked Then

                            ' A WebBrowser control is created only to build the report page and is
                            ' disposed after the file has been saved. It is not added to the form.
                            Using WebBrs As New WebBrowser()

                                '   Set up
                                Dim CplSty As String = "Drawing Harvest Report"
                                Dim RptSum As Generic.Dictionary(Of String, String) = New Dictionary(Of String, String)
                                Dim DatLst As DataTable = New DataTable

                                '   Header
                                RptSum.Add("Date/Time:", Format(Now, "Long Date") & "  " & Format(Now, "Long Time"))

                                '   Build data table
                                '
                                '   Point data
                                DatLst.TableName = "Points"
                                ' Column order must match the Item indexes used in the loop below:
                                ' 0 name, 1 system, 2 to 4 minimum north, east and elevation, 5 to
                                ' 7 the same for the maximum, and 8 properties.
                                DatLst.Columns.Add("Name", GetType(String))
                                DatLst.Columns.Add("CrdSys", GetType(String))
                                DatLst.Columns.Add("MinNorth", GetType(Double))
                                DatLst.Columns.Add("MinEast", GetType(Double))
                                DatLst.Columns.Add("MinElev", GetType(Double))
                                DatLst.Columns.Add("MaxNorth", GetType(Double))
                                DatLst.Columns.Add("MaxEast", GetType(Double))
                                DatLst.Columns.Add("MaxElev", GetType(Double))
                                DatLst.Columns.Add("Properties", GetType(String))
                                '   Loop through records and write to table
                                For Each PntDat As DataRecord In PrvLst

                                    '   Variables
                                    Dim RecWrk As System.Data.DataRow

                                    '   Fill it
                                    RecWrk = DatLst.Rows.Add()
                                    RecWrk.Item(0) = PntDat.DwgNam
                                    RecWrk.Item(1) = PntDat.CrdSys
                                    RecWrk.Item(2) = PntDat.MinPnt.Y
                                    RecWrk.Item(3) = PntDat.MinPnt.X
                                    RecWrk.Item(4) = PntDat.MinPnt.Z
                                    RecWrk.Item(5) = PntDat.MaxPnt.Y
                                    RecWrk.Item(6) = PntDat.MaxPnt.X
                                    RecWrk.Item(7) = PntDat.MaxPnt.Z
                                    '   Properties
                                    Dim RecWrp As String = ""
                                    If PntDat.PrpDat IsNot Nothing Then
                                        For Each Kvp As Generic.KeyValuePair(Of String, String) In PntDat.PrpDat
                                            ' Keys and values are HTML-encoded and pairs are
                                            ' separated with <br>, so the properties cell shows
                                            ' one pair per line.
                                            RecWrp &= System.Net.WebUtility.HtmlEncode(Kvp.Key) & " " & System.Net.WebUtility.HtmlEncode(Kvp.Value) & "<br>"
                                        Next
                                    End If
                                    RecWrk.Item(8) = RecWrp

                                Next

                                '   Build report
                                Dim RptOpt As New Dictionary(Of String, String)

                                ' The title, the one-entry summary, the table and an empty option
                                ' set are passed to ReportGenerate to fill the browser. SaveAsFile
                                ' then writes its content to the output path. After any target, if
                                ' TarRun is checked and the output file exists, Process.Start
                                ' opens the file, and then the form closes.
                                SupExtWebBrowser.ReportGenerate(WebBrs, CplSty, RptSum, DatLst, RptOpt)

                                '   Save the file browser control to file
                                SupExtWebBrowser.SaveAsFile(WebBrs, Me.TarFil.Text)

                            End Using

                            '   Report
                            EchoString(ActEdt, "DS> Total of (" & PrvLst.Count.ToString & ") records written to file.", True)

                        End If

                        '...open file in appropriate app...
                        If Me.TarRun.Checked Then

                            '...check ...
                            If File.Exists(Me.TarFil.Text) Then System.Diagnostics.Process.Start(Me.TarFil.Text)

                        End If

                        '...done...
                        Me.Close()

                    Else

                        '...nothing ...
                        MsgBox("No Points Collected", MsgBoxStyle.Exclamation, Me.Text)

                    End If

                Else

                    '...nothing ...
                    DlgMsg = "No Qualifying Files Found"

                End If

            End If

            '...need message ...
            If GenStrings.IsValid(DlgMsg) Then

                '...tell him ...
                MsgBox(DlgMsg, MsgBoxStyle.Exclamation, Me.Text)

            End If

        Else

            '...provide feedback ...
            MsgBox("No Output File", MsgBoxStyle.Exclamation, Nothing)

        End If

    End Sub

    ''' <summary>
    ''' Closing here still raises FormClosing, so the current choices are saved even when nothing is
    ''' run.
    ''' </summary>
    Private Sub Cancel_Click(sender As Object, e As EventArgs) Handles Cancel.Click

        '   Close the window
        Me.Close()

    End Sub

    ''' <summary>
    ''' The dialog filter is built from the drawing entry followed by PntImportFilters, turned into
    ''' a Filter string by ExtFilters.
    ''' </summary>
    Private Sub FilSel_Click(sender As Object, e As EventArgs) Handles FilSel.Click

        Using SelPrj As New OpenFileDialog

            '   Variables
            Dim ExtLst As New List(Of String)

            '...build filters...
            ExtLst.Add("CAD Drawings (*.dwg)")
            ExtLst.AddRange(PntImportFilters.ToArray)

            '...set up dialog...
            SelPrj.Filter = GenSystem.ExtFilters(ExtLst)
            SelPrj.Title = "Select Data Files"
            ' Multiselect lets several files be picked at once, and FileNames then holds them all.
            SelPrj.Multiselect = True

            '...get a file names...
            If SelPrj.ShowDialog() = System.Windows.Forms.DialogResult.OK Then

                '   Clear out the list
                Me.FilLst.Items.Clear()
                '   Loop through the files and add them to the list
                For Each FilNam As String In SelPrj.FileNames
                    ' The old list is cleared first, so each pick replaces rather than adds to it.
                    ' A cancelled dialog leaves the list alone.
                    Me.FilLst.Items.Add(FilNam)
                Next

            End If

        End Using

    End Sub

    ''' <summary>
    ''' Saves the checked state of each source and target option and of TarRun so Load can restore
    ''' them. The folder path, file list and output name are not saved.
    ''' </summary>
    Private Sub MainForm_FormClosing(sender As Object, e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing

        '...save settings...
        RegPutValue("MapWorks", ObjKey, "OptFol", Me.OptFol.Checked)
        RegPutValue("MapWorks", ObjKey, "OptFil", Me.OptFil.Checked)
        RegPutValue("MapWorks", ObjKey, "TarCsv", Me.TarCsv.Checked)
        RegPutValue("MapWorks", ObjKey, "TarDwg", Me.TarDwg.Checked)
        RegPutValue("MapWorks", ObjKey, "TarKml", Me.TarKml.Checked)
        RegPutValue("MapWorks", ObjKey, "TarRun", Me.TarRun.Checked)
        RegPutValue("MapWorks", ObjKey, "TarRep", Me.TarRep.Checked)

        '...done...

    End Sub

    ''' <summary>
    ''' Order matters here. The registry choices are restored first, then a missing drawing
    ''' coordinate system may move the choice off the drawing target, and only then does
    ''' TargetCheckChange set the enabled state to match.
    ''' </summary>
    Private Sub MainForm_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        '   Assign appropriate theme
        If DarkTheme(ActEdt) Then SetDark(Me, AppUseBlu)

        '   Prefix the title unless we are working in the debugger
        If Debugger.IsAttached Then
        Else
            ' The title gets the MapWorks prefix only when no debugger is attached.
            Me.Text = "MapWorks " & Me.Text
        End If

        '...read the registry...
        OptFol.Checked = RegGetValue("MapWorks", ObjKey, "OptFol", True)
        ' The last argument is the value used when nothing is saved, so folder source, KML target
        ' and open-after-run are on by default.
        OptFil.Checked = RegGetValue("MapWorks", ObjKey, "OptFil", False)
        TarCsv.Checked = RegGetValue("MapWorks", ObjKey, "TarCsv", False)
        TarDwg.Checked = RegGetValue("MapWorks", ObjKey, "TarDwg", False)
        TarKml.Checked = RegGetValue("MapWorks", ObjKey, "TarKml", True)
        TarRun.Checked = RegGetValue("MapWorks", ObjKey, "TarRun", True)
        TarRep.Checked = RegGetValue("MapWorks", ObjKey, "TarRep", False)

        '...set defaults...
        Me.FolNam.Text = DwgPath(ActEdt)

        '...get coordinate system...
        '   Current drawing is disabled when it has no coordinate system
        DwgSys = Project.DwgCodeGet
        ' With no valid system, the drawing target is disabled, and if it was restored as checked,
        ' KML is checked in its place.
        If GenStrings.IsInvalid(DwgSys) Then
            Me.TarDwg.Enabled = False
            If Me.TarDwg.Checked Then
                Me.TarKml.Checked = True
            End If
        End If

        '...set up ...
        TargetCheckChange(Nothing, Nothing)

        '...set orientation ...
        Me.Accept.Focus()

        '...done...

    End Sub

    ''' <summary>
    ''' ObjKey doubles as the help topic.
    ''' </summary>
    Private Sub ShoHlp_Click(sender As Object, e As EventArgs) Handles ShoHlp.Click

        '...invoke help...
        ShowHelp(ActEdt, Me.ObjKey)

    End Sub

    ''' <summary>
    ''' The filter follows the checked target. With the drawing target no filter is set, but
    ''' TargetCheckChange disables this button in that case.
    ''' </summary>
    Private Sub TarSel_Click(sender As Object, e As EventArgs) Handles TarSel.Click

        Using SavPrj As New SaveFileDialog

            '...set up file name selection...
            If TarCsv.Checked Then
                SavPrj.Filter = "Comma Separated Values File (*.csv)|*.csv"
            ElseIf TarKml.Checked Then
                SavPrj.Filter = "Keyhole Markup Language File (*.kml)|*.kml"
            ElseIf TarRep.Checked Then
                SavPrj.Filter = "Hypertext Markup Language File (*.htm)|*.htm"
            End If
            SavPrj.Title = "Designate Output File"

            '...get a file name...
            If SavPrj.ShowDialog() = System.Windows.Forms.DialogResult.OK Then

                '...set the choice...
                TarFil.Text = SavPrj.FileName

            End If

        End Using

    End Sub

    ''' <summary>
    ''' Load calls this with Nothing for both arguments, as well as on each target change, so it
    ''' must not use sender or e.
    ''' </summary>
    Private Sub TargetCheckChange(sender As Object, e As EventArgs) Handles TarDwg.CheckedChanged, TarCsv.CheckedChanged, TarKml.CheckedChanged, TarRep.CheckedChanged

        ' The drawing target writes into the active drawing and needs no file, so the output
        ' controls are disabled while it is checked.
        TarLbl.Enabled = Not TarDwg.Checked
        TarFil.Enabled = Not TarDwg.Checked
        TarSel.Enabled = Not TarDwg.Checked
        TarRun.Enabled = Not TarDwg.Checked

        ' When a file name is already entered, its extension is swapped to match the new target,
        ' so Sites.csv becomes Sites.kml once KML is checked.
        If Not TarDwg.Checked AndAlso GenStrings.IsValid(TarFil.Text) Then

            '   Variables
            Dim FilExt As String = ""

            '   Get new extension
            If TarCsv.Checked Then
                FilExt = ".csv"
            ElseIf TarKml.Checked Then
                FilExt = ".kml"
            ElseIf TarRep.Checked Then
                FilExt = ".htm"
            End If
            '   Change file name to match new type
            '   if a file is preset & valid
            TarFil.Text = Path.ChangeExtension(TarFil.Text, FilExt)
        End If

    End Sub

    ''' <summary>
    ''' Lets the user pick the top folder for the recursive drawing search.
    ''' </summary>
    Private Sub TopSel_Click(sender As Object, e As EventArgs) Handles FolSel.Click

        Using RefFrm As New FolderBrowserDialog

            RefFrm.Description = "Top Folder"
            RefFrm.ShowNewFolderButton = False

            If GenStrings.IsValid(FolNam.Text) Then
                ' With a folder already set, the browser is rooted at My Computer and opens on
                ' that folder, with a trailing backslash added to the path.
                RefFrm.RootFolder = Environment.SpecialFolder.MyComputer
                RefFrm.SelectedPath = FolNam.Text & "\"
            End If

            If RefFrm.ShowDialog = DialogResult.OK Then

                '   Notice to user
                FolNam.Text = RefFrm.SelectedPath

            End If

        End Using

    End Sub

    ''' <summary>
    ''' Enables only the controls of the chosen source: the file list and its button for picked
    ''' files, or the folder box and its button for a folder search.
    ''' </summary>
    Private Sub SrcOpt_CheckedChanged(sender As Object, e As EventArgs) Handles OptFil.CheckedChanged, OptFol.CheckedChanged

        FilLst.Enabled = OptFil.Checked
        FilSel.Enabled = OptFil.Checked
        FolNam.Enabled = OptFol.Checked
        FolSel.Enabled = OptFol.Checked

    End Sub

End Class
