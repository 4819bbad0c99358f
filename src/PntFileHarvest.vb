' Collects survey points from drawings and point files and writes them to one output file as CSV,
' KML or an HTML report. The accept handler first builds a list of paths, either by searching a
' top folder and its subfolders for each checked extension or from files picked in a dialog.
' Drawings are opened as side databases and scanned for point blocks, and every other file goes
' through PntFileRead. Each point is then stamped with its source folder, file name, file code and
' a layer named after its file, and these stamps drive the KML folders and the status report.
' Dialog choices are saved to the registry under ObjKey on closing and read back on load.
Imports System.IO
Imports System.Text
Imports System.Windows.Forms.DialogResult
Imports IntelliCAD.EditorInput
Imports IntelliCAD.ApplicationServices
Imports Teigha.DatabaseServices
Imports Teigha.Geometry
Imports DotNetSupp
Imports DotNetSupp.GenFormat
Imports DotNetSupp.GenStrings
Imports DotNetSupp.GenSystem
Imports DotNetSupp.GenRegistry
Imports DotNetSupp.GenForms

Public Class PntFileHarvest

#Region "Private Fields"
  ''' <summary>
  ''' Names both the registry group that holds this dialog's settings and the help topic opened by
  ''' ShoHlp.
  ''' </summary>
  Private ObjKey As String = "PntFilHar"
#End Region

#Region "User Interface"
  ''' <summary>
  ''' Checks the inputs, gathers points from every source path, writes them in the format whose
  ''' option is checked, opens the result if asked and closes the form; a failed check shows a
  ''' message and returns with the form still open.
  ''' </summary>
  Private Sub Accept_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Accept.Click

    If Not GenStrings.IsValid(TarFil.Text) Then MsgBox("No Output File", MsgBoxStyle.Exclamation) : Return

    ' ErrMsg stays empty unless a source check fails, and it is tested only after both tab
    ' branches so one message path serves both.
    Dim ErrMsg As String = ""
    ' Lays gets one layer name per source file, kept unique by CheckAdd and in the order files are
    ' read; the KML output makes one folder for each entry.
    Dim Lays As New List(Of String)
    Dim Paths As New List(Of String)
    ' Tab 0 searches a folder tree and tab 1 uses the picked files; any other index leaves Paths
    ' empty, which ends at the no-files message.
    If SrcTab.SelectedIndex = 0 Then
      If ExtLst.CheckedItems.Count > 0 Then
        If GenStrings.IsValid(TopFol.Text) Then
          For Each Crit As String In ExtLst.CheckedItems
            ' Takes the wildcard from the trailing "(*.ext)" of the list text, so every entry must
            ' end that way. For example, "CAD Drawings (*.dwg)" gives "*.dwg" and "(*.xlsx)"
            ' gives "*.xlsx".
            Dim Ext = Crit.Substring(Crit.LastIndexOf("(") + 1).TrimEnd(")"c)
            ' Each pattern's results are appended as found, so paths come grouped by extension, in
            ' the order the checked items are listed.
            Dim FilArr = Directory.GetFiles(TopFol.Text, Ext, SearchOption.AllDirectories)
            Paths.AddRange(FilArr)
          Next Crit
        Else
          ErrMsg = "No Top Folder Specified"
        End If
      Else
        ErrMsg = "No File Extensions Checked"
      End If
    ElseIf SrcTab.SelectedIndex = 1 Then
      If FilLst.Items.Count > 0 Then
        For Each File As String In FilLst.Items
          Paths.Add(File)
        Next File
      Else
        ErrMsg = "No Point Files Selected"
      End If
    End If

    ' Tested before the empty-path check so that the more specific reason is shown first.
    If GenStrings.IsValid(ErrMsg) Then MsgBox(ErrMsg, MsgBoxStyle.Exclamation, Text) : Return
    If Paths.Count = 0 Then MsgBox("No Qualifying Files Found", MsgBoxStyle.Exclamation, Text) : Return
    Dim Survey As New List(Of SurveyPoint)
    ' Each path is read on its own; its points wait in FilPnts and are stamped and moved into
    ' Survey only after the file is done.
    For Each FilPth As String In Paths
      Dim FilPnts As New List(Of SurveyPoint)
      Dim Direct As String = Path.GetDirectoryName(FilPth)
      Dim File As String = Path.GetFileName(FilPth)
      ' Stays empty for point files; only a drawing that carries a project-code record can set it.
      Dim FileCode As String = ""
      ' The layer is recorded before the file is read, so a skipped file or one with no points
      ' still gets a KML folder, which is then empty.
      GenStrings.CheckAdd(Lays, Path.GetFileNameWithoutExtension(File))
      If Path.GetExtension(FilPth).ToUpper = ".DWG" Then
        ' The checks run in order and the first match gives the reason: file missing, lock file
        ' beside it, read-only attribute, then a drawing version above the running editor's. An
        ' empty Skip lets the drawing be opened.
        Dim Skip As String = ""
        If Not IO.File.Exists(FilPth) Then
          Skip = "Skipped, Drawing File Missing!"
        ElseIf IO.File.Exists(FilPth.ToLower.Replace("dwg", "dwl")) Then
          Skip = "Skipped, Drawing Lock Found!"
        ElseIf (IO.File.GetAttributes(FilPth) And FileAttributes.ReadOnly) = FileAttributes.ReadOnly Then
          Skip = "Skipped, Drawing is Read Only!"
        ElseIf DwgVersInt(FilPth) > VersionNum(ActEdt) Then
          Skip = "Skipped, Drawing Version Higher!"
        End If
        If Skip.Length = 0 Then
          ' The current working database is saved because the scan below switches it to the side
          ' database; it is put back after both Using blocks end.
          Dim DwgCur As Database = IntelliCAD.ApplicationServices.Core.Application.DocumentManager.MdiActiveDocument.Database
          ' A side database with no default objects and no document, filled from the file without
          ' opening it in the editor.
          Using Dwg As New Database(False, True)
            ' Opened for shared read, so other readers may keep the file open while it is scanned.
            Dwg.ReadDwgFile(FilPth, IO.FileShare.Read, False, Nothing)
            Using Trans As Transaction = Dwg.TransactionManager.StartTransaction
              HostApplicationServices.WorkingDatabase = Dwg
              Dim BtrId As ObjectId = CType(Trans.GetObject(Dwg.BlockTableId, OpenMode.ForRead), BlockTable)(BlockTableRecord.ModelSpace)
              Dim ModSpc As BlockTableRecord = CType(BtrId.GetObject(OpenMode.ForRead), BlockTableRecord)
              ' The record's first value selects how its second is read: "2.0A" takes it as an
              ' integer turned into an alias by FindAliasFromEpsg, "7.0" takes it as text. Any
              ' other first value, or no record, leaves FileCode empty.
              Dim XRecord As ResultBuffer = SupExtDatabase.XRecordGet(Dwg, "MapWorks", "ProjCode")
              If XRecord IsNot Nothing Then
                If XRecord.AsArray(0).Value.ToString = "2.0A" Then
                  FileCode = Project.FindAliasFromEpsg(CInt(XRecord.AsArray(1).Value))
                ElseIf XRecord.AsArray(0).Value.ToString = "7.0" Then
                  FileCode = CStr(XRecord.AsArray(1).Value)
                End If
              End If
              For Each MdlOid As ObjectId In ModSpc
                ' Erased entities are not opened, and entities on locked layers are forced open so
                ' they are still read.
                Dim Ent As DBObject = MdlOid.GetObject(OpenMode.ForRead, False, True)
                If TypeOf Ent Is BlockReference Then
                  Dim Blk As BlockReference = CType(Ent, BlockReference)
                  For Each AttOid As ObjectId In Blk.AttributeCollection
                    Dim AttRef As AttributeReference = CType(AttOid.GetObject(OpenMode.ForRead), AttributeReference)
                    ' A block reference counts as a point when any of its attribute tags, in upper
                    ' case, is in PntAttNam; Exit For makes sure it is added once however many
                    ' tags match.
                    If PntAttNam.Contains(AttRef.Tag.ToUpper) Then
                      FilPnts.Add(Block2Survey(Blk))
                      Exit For
                    End If
                  Next AttOid
                End If
              Next MdlOid
            End Using
          End Using
          ' Restores the saved database so later work in the editor goes to the active drawing
          ' again.
          HostApplicationServices.WorkingDatabase = DwgCur
        Else
          ' A skipped drawing is reported on the command line, adds no points, and the loop goes
          ' on with the next path.
          EchoString(ActEdt, "DS> " + Skip, True)
        End If
      Else
        FilPnts = PntFileRead(FilPth)
      End If
      If FilPnts.Count > 0 Then
        For Each SurPnt In FilPnts
          ' Points may arrive with no extended data, so a dictionary is created before the three
          ' source stamps are added.
          If SurPnt.Extended Is Nothing Then SurPnt.Extended = New Dictionary(Of String, String)
          ' Stamps are stored in double quotes; the status report strips them with UnQuote before
          ' matching points to files.
          SurPnt.Extended.Add("FILEPATH", InQuotes(Direct, """"))
          SurPnt.Extended.Add("FILENAME", InQuotes(File, """"))
          SurPnt.Extended.Add("FILECODE", InQuotes(FileCode, """"))
          ' Matches the name added to Lays for this file, which is how KML folders gather their
          ' points.
          SurPnt.Layer = Path.GetFileNameWithoutExtension(File)
          ' Tag carries the coordinate system for the KML transform: the drawing's own code when
          ' found, otherwise the system typed in TarSys.
          SurPnt.Tag = CStr(IIf(GenStrings.IsValid(FileCode), FileCode, TarSys.Text))
          Survey.Add(SurPnt)
        Next SurPnt
      End If

    Next FilPth
    ' Stops before any output file is created when nothing was collected.
    If Survey.Count = 0 Then MsgBox("No Points Collected", MsgBoxStyle.Exclamation, Text) : Return

    If TarCsv.Checked Then
      'Output in Comma Separated Value Format
      Dim FieldList As List(Of String) = PointList.FieldList(Survey, False)
      ' Overwrites any existing file, writing in the system's default ANSI code page.
      Using sw As New StreamWriter(TarFil.Text, False, Encoding.Default)
        sw.WriteLine(Join(FieldList.ToArray, ","))
        For Each PntRec In Survey
          Dim Rec As String = ""
          For Each Fld In FieldList
            Dim Val As String = ""
            ' Fixed fields come from properties; any other field name is looked up in the extended
            ' data and stays empty when that point lacks it.
            Select Case Fld
              Case "Point" : Val = PntRec.Point
              Case "Northing" : Val = PntRec.Northing.ToString
              Case "Easting" : Val = PntRec.Easting.ToString
              Case "Elevation" : Val = PntRec.Elevation.ToString
              ' Turning double quotes into single quotes means a value only ever needs wrapping,
              ' never escaping.
              Case "RawDescription" : Val = PntRec.RawDescription.Replace("""", "'")
              Case "FullDescription" : Val = PntRec.FullDescription.Replace("""", "'")
              Case Else
                If PntRec.Extended.ContainsKey(Fld) Then Val = PntRec.Extended.Item(Fld).Replace("""", "'")
            End Select
            ' A value holding a comma is quoted to stay one column; it holds no double quote now.
            If InStr(Val, ",") > 0 Then Val = InQuotes(Val, """")
            ' A comma goes before each value but the first, and an empty value still adds its
            ' comma, so values "1", "" and "X" give "1,,X" and a missing field keeps its column.
            Rec += CStr(IIf(Rec.Length > 0, ",", "")) + Val
          Next Fld
          sw.WriteLine(Rec)
        Next PntRec
        sw.Close()
      End Using
      EchoString(ActEdt, "DS> Total of (" + Survey.Count.ToString + ") points written to file.", True)

    ElseIf TarKml.Checked Then
      'Output in KML standard XML format
      Dim Str As New StringBuilder(100000)
      ' Every placemark is transformed into the system "4326".
      Dim SysFrm As String = CStr(IIf(True, "4326", "LL84"))
      Str.AppendLine("<?xml version='1.0' encoding='UTF-8'?>")
      Str.AppendLine("<kml xmlns='http://earth.google.com/kml/2.2'>")
      Str.AppendLine(StrDup(1, vbTab) + "<Document>")
      ' Ampersands in the document and folder names become hyphens, since a bare ampersand is not
      ' allowed in XML text.
      Str.AppendLine(StrDup(2, vbTab) + "<name>" + Path.GetFileNameWithoutExtension(TarFil.Text).Replace("&", "-") + "</name>")
      ' A normal and a highlight icon style are paired in a style map, and every placemark refers
      ' to that map by its id.
      Str.AppendLine(StrDup(2, vbTab) + "<Style id='s_ylw-pushpin'>")
      Str.AppendLine(StrDup(3, vbTab) + "<IconStyle>")
      Str.AppendLine(StrDup(4, vbTab) + "<scale>1.2</scale>")
      Str.AppendLine(StrDup(4, vbTab) + "<Icon>")
      Str.AppendLine(StrDup(5, vbTab) + "<href>http://maps.google.com/mapfiles/kml/shapes/placemark_circle.png</href>")
      Str.AppendLine(StrDup(4, vbTab) + "</Icon>")
      Str.AppendLine(StrDup(3, vbTab) + "</IconStyle>")
      Str.AppendLine(StrDup(2, vbTab) + "</Style>")
      Str.AppendLine(StrDup(2, vbTab) + "<StyleMap id='m_ylw-pushpin'>")
      Str.AppendLine(StrDup(3, vbTab) + "<Pair>")
      Str.AppendLine(StrDup(4, vbTab) + "<key>normal</key>")
      Str.AppendLine(StrDup(4, vbTab) + "<styleUrl>#s_ylw-pushpin</styleUrl>")
      Str.AppendLine(StrDup(3, vbTab) + "</Pair>")
      Str.AppendLine(StrDup(3, vbTab) + "<Pair>")
      Str.AppendLine(StrDup(4, vbTab) + "<key>highlight</key>")
      Str.AppendLine(StrDup(4, vbTab) + "<styleUrl>#s_ylw-pushpin_hl</styleUrl>")
      Str.AppendLine(StrDup(3, vbTab) + "</Pair>")
      Str.AppendLine(StrDup(2, vbTab) + "</StyleMap>")
      Str.AppendLine(StrDup(2, vbTab) + "<Style id='s_ylw-pushpin_hl'>")
      Str.AppendLine(StrDup(3, vbTab) + "<IconStyle>")
      Str.AppendLine(StrDup(4, vbTab) + "<scale>1.2</scale>")
      Str.AppendLine(StrDup(4, vbTab) + "<Icon>")
      Str.AppendLine(StrDup(5, vbTab) + "<href>http://maps.google.com/mapfiles/kml/shapes/placemark_circle_highlight.png</href>")
      Str.AppendLine(StrDup(4, vbTab) + "</Icon>")
      Str.AppendLine(StrDup(3, vbTab) + "</IconStyle>")
      Str.AppendLine(StrDup(2, vbTab) + "</Style>")

      ' For each layer all of Survey is scanned and names are compared in upper case, so
      ' placemarks come out grouped by source file in Lays order.
      For Each Lay As String In Lays
        Str.AppendLine(StrDup(2, vbTab) + "<Folder>")
        Str.AppendLine(StrDup(3, vbTab) + "<name>" + Lay.Replace("&", "-") + "</name>")
        For Each PntRec As SurveyPoint In Survey
          If PntRec.Layer.ToUpper = Lay.ToUpper Then
            ' A point with no system tag cannot be transformed and is left out of the KML without
            ' notice.
            If GenStrings.IsValid(PntRec.Tag) Then
              ' Loc holds the point in the target system; its Y is shown as latitude and its X as
              ' longitude.
              Dim Loc As Point3d = Project.TransformPoint(PntRec.Tag, SysFrm, PntRec.Location)
              Str.AppendLine(StrDup(3, vbTab) + "<Placemark>")
              Str.AppendLine(StrDup(4, vbTab) + "<name>" + PntRec.Point + "</name>")
              ' The description is an HTML table inside CDATA, so its markup needs no XML
              ' escaping; ampersands in the point name and description are still changed to plus
              ' signs.
              Str.Append(StrDup(4, vbTab) + "<description><![CDATA[<table>")
              Str.Append("<tr><td align='right'>Point:</td><td><b>" + PntRec.Point.Replace("&", "+") + "</b></td></tr>")
              Str.Append("<tr><td align='right'>Northing:</td><td><b>" + PntRec.Northing.ToString + "</b></td></tr>")
              Str.Append("<tr><td align='right'>Easting:</td><td><b>" + PntRec.Easting.ToString + "</b></td></tr>")
              Str.Append("<tr><td align='right'>Elevation:</td><td><b>" + PntRec.Elevation.ToString + "</b></td></tr>")
              Str.Append("<tr><td align='right'>Description:</td><td><b>" + PntRec.RawDescription.Replace("&", "+") + "</b></td></tr>")
              ' The hemisphere follows the sign: a positive value gives N or E, while zero or a
              ' negative value gives S or W, so Y of -33.5 is shown with S.
              Str.Append("<tr><td align='right'>Latitude:</td><td><b>" + FmtDmsAng(Loc.Y, 2) + CStr(IIf(Loc.Y > 0, " N", " S")) + "</b></td></tr>")
              Str.Append("<tr><td align='right'>Longitude:</td><td><b>" + FmtDmsAng(Loc.X, 2) + CStr(IIf(Loc.X > 0, " E", " W")) + "</b></td></tr>")
              ' Extended data, including the three source stamps, follows a rule row as key and
              ' value rows, with values still in their quotes.
              If PntRec.Extended IsNot Nothing Then
                Str.Append("<tr><td><hr></td><td><hr></td></tr>")
                For Each Entry In PntRec.Extended
                  Dim Key As String = Entry.Key
                  Dim Val As String = Entry.Value
                  Dim Rec As String = "<tr><td nowrap align='right'>" + Key + "</td><td><b>" + Val + "</b></td></tr>"
                  Str.Append(Rec)
                Next Entry
              End If
              Str.Append("</table>]]></description>" + vbCrLf)
              Str.AppendLine(StrDup(4, vbTab) + "<styleUrl>")
              Str.AppendLine(StrDup(5, vbTab) + "#m_ylw-pushpin")
              Str.AppendLine(StrDup(4, vbTab) + "</styleUrl>")
              Str.AppendLine(StrDup(4, vbTab) + "<Point>")
              Str.AppendLine(StrDup(5, vbTab) + "<coordinates>")
              Str.AppendLine(StrDup(6, vbTab) + SupExtPoint3d.ToStringXY(Loc, ""))
              Str.AppendLine(StrDup(5, vbTab) + "</coordinates>")
              Str.AppendLine(StrDup(4, vbTab) + "</Point>")
              Str.AppendLine(StrDup(3, vbTab) + "</Placemark>")
            End If
          End If
        Next PntRec
        Str.AppendLine(StrDup(2, vbTab) + "</Folder>")
      Next Lay
      Str.AppendLine(StrDup(1, vbTab) + "</Document>")
      Str.AppendLine("</kml>")
      ' UTF-8 here matches the encoding named in the XML declaration.
      Using sw As New StreamWriter(TarFil.Text, False, Encoding.UTF8)
        sw.Write(Str.ToString)
        sw.Close()
      End Using

    ElseIf TarRep.Checked Then
      'Output in Listing Report format (Single Point Listing format)
      Using br As New WebBrowser
        Dim Title As String = "Point Harvest Report"

        Dim Extents As New Dictionary(Of String, String)
        ' Header entries are label and value pairs; only the run's date and time are given.
        Extents.Add("Date/Time:", Strings.Format(Now, "Long Date") + "  " + Strings.Format(Now, "Long Time"))

        ' Northing, Easting and Elevation are typed as Double, and rows are filled by position, so
        ' the assignments below must follow this column order.
        Dim ColsDef As New DataTable
        ColsDef.TableName = "Points"
        ColsDef.Columns.Add("Point", GetType(String))
        ColsDef.Columns.Add("Northing", GetType(Double))
        ColsDef.Columns.Add("Easting", GetType(Double))
        ColsDef.Columns.Add("Elevation", GetType(Double))
        ColsDef.Columns.Add("Description", GetType(String))
        ColsDef.Columns.Add("Extended", GetType(String))
        For Each PntRec As SurveyPoint In Survey
          Dim ColRow As DataRow = ColsDef.Rows.Add()
          ColRow(0) = PntRec.Point
          ColRow(1) = PntRec.Northing
          ColRow(2) = PntRec.Easting
          ColRow(3) = PntRec.Elevation
          ColRow(4) = PntRec.RawDescription
          ' Extended data becomes key=value lines joined by CRLF; a point without it leaves its
          ' Extended cell as DBNull.
          If PntRec.Extended IsNot Nothing Then
            Dim ExtStr As String = ""
            For Each Entry In PntRec.Extended
              Dim Key As String = Entry.Key
              Dim Val As String = Entry.Value
              ExtStr += CStr(IIf(GenStrings.IsValid(ExtStr), vbCrLf, "")) + Key + "=" + Val
            Next Entry
            ColRow(5) = ExtStr
          End If
        Next PntRec

        ' The listing report is given no footer entries.
        Dim Footer As New Dictionary(Of String, String)
        ReportGenerate(br, Title, Extents, ColsDef, Footer)
        SaveAsFile(br, TarFil.Text)
      End Using

    ElseIf TarSta.Checked Then
      'Output in Point Status style report
      Using br As New WebBrowser
        Dim Title As String = "Point Status Report"

        Dim Extents As New Dictionary(Of String, String)
        Extents.Add("Date/Time:", Strings.Format(Now, "Long Date") + "  " + Strings.Format(Now, "Long Time"))

        Dim ColsDef As New DataTable
        ColsDef.TableName = "Status"
        ColsDef.Columns.Add("Drawing", GetType(String))
        ColsDef.Columns.Add("Code", GetType(String))
        ColsDef.Columns.Add("Used", GetType(String))
        ColsDef.Columns.Add("Free", GetType(String))

        ' One row per source path, including skipped drawings and files that gave no points; those
        ' rows show "(No Points)" and "(All Points)".
        For Each FilSpec As String In Paths
          Dim Direct As String = Path.GetDirectoryName(FilSpec)
          Dim File As String = Path.GetFileName(FilSpec)
          Dim FileCode As String = ""
          Dim UsedLst As New List(Of String)
          ' Points belong to this file when their folder and file name stamps match in upper case;
          ' the first non-empty code among them becomes the row's code.
          For Each SurPnt In Survey
            If SurPnt.Extended IsNot Nothing Then
              Dim SurDir As String = UnQuote(SurPnt.Extended("FILEPATH"))
              Dim SurFil As String = UnQuote(SurPnt.Extended("FILENAME"))
              Dim SurCod As String = UnQuote(SurPnt.Extended("FILECODE"))
              If SurDir.ToUpper = Direct.ToUpper AndAlso SurFil.ToUpper = File.ToUpper Then
                UsedLst.Add(SurPnt.Point)
                If Not GenStrings.IsValid(FileCode) And GenStrings.IsValid(SurCod) Then FileCode = SurCod
              End If
            End If
          Next SurPnt

          Dim ColRow As DataRow = ColsDef.Rows.Add()
          ColRow(0) = FilSpec
          ColRow(1) = FileCode
          Dim Used As String = "(No Points)"
          Dim Unused As String = "(All Points)"
          If UsedLst.Count > 0 Then
            ' The highest point number after sorting sets the range of free numbers; names that
            ' are not numbers, which sort after them, are passed over. If used is {1,2,5,CP1},
            ' then LastUsd is 5 and FreeArr keeps 3 and 4. The free text then ends with
            ' ",6-2147483647".
            SortNumericAlpha(UsedLst)
            Dim LastUsd As Integer = GenStrings.ToInteger(UsedLst.FindLast(Function(P) IsNumeric(P)))
            ' FreeArr starts as every number from 1 to LastUsd, and each used number is removed
            ' from it below.
            Dim FreeArr As New List(Of String)(LastUsd)
            For I As Integer = 1 To LastUsd
              FreeArr.Add(CStr(I))
            Next I
            For Each Point As String In UsedLst
              ' Each used name is turned to an integer and back to text so it matches the entries
              ' in FreeArr; a name with no match removes nothing.
              FreeArr.Remove(CStr(GenStrings.ToInteger(Point)))
            Next Point
            Used = Points.RangeString(UsedLst)
            ' When LastUsd is zero the free column keeps "(All Points)".
            If LastUsd > 0 Then Unused = CStr(IIf(FreeArr.Count > 0, Points.RangeString(FreeArr) + ",", "")) + Strings.Format(LastUsd + 1, "") + "-" + Integer.MaxValue.ToString
          End If
          ColRow(2) = Used
          ColRow(3) = Unused
        Next FilSpec

        ' Duplicates are found across all files: CntDict counts each exact point name, and each
        ' name seen more than once gets a line naming the files it came from.
        Dim DupDict As New Dictionary(Of String, String)
        Dim CntDict As New Dictionary(Of String, Integer)
        For Each SurPnt In Survey
          If Not CntDict.ContainsKey(SurPnt.Point) Then
            CntDict.Add(SurPnt.Point, 1)
          Else
            CntDict(SurPnt.Point) += 1
          End If
        Next SurPnt
        For Each Cnt As KeyValuePair(Of String, Integer) In CntDict
          If Cnt.Value > 1 Then
            Dim Pnt As String = Cnt.Key
            Dim Lst As String = "Duplicated in "
            Dim Ind As Integer = 0
            ' Files are listed in Survey order, and Ind counts the matches so no comma follows the
            ' last; point 12 found in a.csv and b.dwg gives "Duplicated in a.csv,b.dwg".
            For Each SurPnt In Survey
              If SurPnt.Point.ToUpper = Pnt.ToUpper Then
                Lst += UnQuote(SurPnt.Extended("FILENAME"))
                Lst += CStr(IIf(Ind + 1 = Cnt.Value, "", ","))
                Ind += 1
              End If
            Next SurPnt
            DupDict.Add(Pnt, Lst)
          End If
        Next Cnt

        ' The duplicate lines are passed as the footer of the status report.
        ReportGenerate(br, Title, Extents, ColsDef, DupDict)
        SaveAsFile(br, TarFil.Text)
      End Using
    End If

    ' Opens the output with its associated program only when TarRun is checked and the file
    ' exists.
    If TarRun.Checked AndAlso IO.File.Exists(TarFil.Text) Then Process.Start(TarFil.Text)
    Close()
  End Sub

  Private Sub Cancel_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Cancel.Click
    Close()
  End Sub

  ''' <summary>
  ''' Checking every entry here is saved with the rest of the list when the form closes.
  ''' </summary>
  Private Sub ExtAll_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ExtAll.Click
    For Inx As Integer = 0 To ExtLst.Items.Count - 1
      ExtLst.SetItemChecked(Inx, True)
    Next Inx
  End Sub

  Private Sub ExtNon_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ExtNon.Click
    For Inx As Integer = 0 To ExtLst.Items.Count - 1
      ExtLst.SetItemChecked(Inx, False)
    Next Inx
  End Sub

  ''' <summary>
  ''' Offers drawings plus each filter from PntImportFilters, converted to dialog filter form by
  ''' ExtFilters; accepting replaces the whole file list.
  ''' </summary>
  Private Sub FilSel_Click(ByVal sender As Object, ByVal e As EventArgs) Handles FilSel.Click
    Using fDlg As New OpenFileDialog
      Dim Filters As New List(Of String)
      Filters.Add("CAD Drawings (*.dwg)")
      Filters.AddRange(PntImportFilters.ToArray)
      fDlg.Filter = ExtFilters(Filters)
      fDlg.Title = "Select Data Files"
      fDlg.Multiselect = True
      If fDlg.ShowDialog = OK Then
        FilLst.Items.Clear()
        For Each FilSpec As String In fDlg.FileNames
          FilLst.Items.Add(FilSpec)
        Next FilSpec
      End If
    End Using
  End Sub

  ''' <summary>
  ''' Saves each option under ObjKey for the next load. An extension's checked state is keyed "Ext"
  ''' plus the three characters just before the closing bracket, in title case: "CAD Drawings
  ''' (*.dwg)" gives "ExtDwg", and "(*.xlsx)" gives "ExtLsx".
  ''' </summary>
  Private Sub MainForm_FormClosing(ByVal sender As Object, ByVal e As FormClosingEventArgs) Handles MyBase.FormClosing
    RegPutValue("MapWorks", ObjKey, "SrcTab", SrcTab.SelectedIndex)
    RegPutValue("MapWorks", ObjKey, "TarCsv", TarCsv.Checked)
    RegPutValue("MapWorks", ObjKey, "TarKml", TarKml.Checked)
    RegPutValue("MapWorks", ObjKey, "TarRun", TarRun.Checked)
    RegPutValue("MapWorks", ObjKey, "TarRep", TarRep.Checked)
    RegPutValue("MapWorks", ObjKey, "TarSta", TarSta.Checked)
    For Inx As Integer = 0 To ExtLst.Items.Count - 1
      Dim Ext As String = CStr(ExtLst.Items(Inx))
      Dim Str As String = Ext.Substring(Ext.Length - 4, 3)
      RegPutValue("MapWorks", ObjKey, "Ext" + ToCase(Str, CaseMethod.Title), ExtLst.GetItemChecked(Inx))
    Next Inx
  End Sub

  ''' <summary>
  ''' Restores the options saved at closing, falling back to tab 0, CSV output and opening the
  ''' result when nothing is stored.
  ''' </summary>
  Private Sub MainForm_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
    If DarkTheme(ActEdt) Then SetDark(Me, AppUseBlu)
    If Not Debugger.IsAttached Then Text = "MapWorks " + Text
    SrcTab.SelectedIndex = CInt(RegGetValue("MapWorks", ObjKey, "SrcTab", 0))
    TarCsv.Checked = CBool(RegGetValue("MapWorks", ObjKey, "TarCsv", True))
    TarKml.Checked = CBool(RegGetValue("MapWorks", ObjKey, "TarKml", False))
    TarRun.Checked = CBool(RegGetValue("MapWorks", ObjKey, "TarRun", True))
    TarRep.Checked = CBool(RegGetValue("MapWorks", ObjKey, "TarRep", False))
    TarSta.Checked = CBool(RegGetValue("MapWorks", ObjKey, "TarSta", False))

    ' This local list hides the ExtLst control, which is reached through Me; entries are sorted
    ' and then checked by the same key rule used when closing.
    Dim ExtLst As New List(Of String)
    ExtLst.Add("CAD Drawings (*.dwg)")
    ExtLst.AddRange(PntImportFilters.ToArray)
    ExtLst.Sort()
    For Each ExtStr As String In ExtLst
      Dim Str As String = ExtStr.Substring(ExtStr.Length - 4, 3)
      Dim Ckd As Boolean = CBool(RegGetValue("MapWorks", ObjKey, "Ext" + ToCase(Str, CaseMethod.Title), False))
      Me.ExtLst.Items.Add(ExtStr, Ckd)
    Next ExtStr

    ' The top folder starts at the current drawing's path each time the form opens and is not read
    ' from the registry.
    TopFol.Text = DwgPath(ActEdt)
    Accept.Focus()

  End Sub

  Private Sub ShoHlp_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ShoHlp.Click
    ShowHelp(ActEdt, ObjKey)
  End Sub

  ''' <summary>
  ''' TarSys is replaced only when the system picker returns a non-empty choice.
  ''' </summary>
  Private Sub TarGet_Click(ByVal sender As Object, ByVal e As EventArgs) Handles TarGet.Click
    Dim Sys As String = Project.SelectSystem(TarSys.Text)
    If GenStrings.IsValid(Sys) Then TarSys.Text = Sys
  End Sub

  Private Sub TarSel_Click(ByVal sender As Object, ByVal e As EventArgs) Handles TarSel.Click
    Using fDlg As New SaveFileDialog
      ' The filter follows the output option, and both report types get the HTM filter.
      If TarCsv.Checked Then
        fDlg.Filter = "Comma Separated Values File (*.csv)|*.csv"
      ElseIf TarKml.Checked Then
        fDlg.Filter = "Keyhole Markup Language File (*.kml)|*.kml"
      Else
        fDlg.Filter = "Hypertext Markup Language File (*.htm)|*.htm"
      End If
      fDlg.Title = "Designate Output File"
      If fDlg.ShowDialog = OK Then TarFil.Text = fDlg.FileName
    End Using
  End Sub

  ''' <summary>
  ''' Only KML output uses TarSys, so its label, box and picker are enabled only with KML. This
  ''' handler runs when either of these two options changes, including when a report option takes
  ''' over, and any state but KML gives the file a .csv extension.
  ''' </summary>
  Private Sub TargetCheckChange(ByVal sender As Object, ByVal e As EventArgs) Handles TarKml.CheckedChanged, TarCsv.CheckedChanged
    TarLbl.Enabled = TarKml.Checked
    TarSys.Enabled = TarKml.Checked
    TarGet.Enabled = TarKml.Checked
    If GenStrings.IsValid(TarFil.Text) Then
      Dim Ext As String = CStr(IIf(TarKml.Checked, ".kml", ".csv"))
      TarFil.Text = Path.ChangeExtension(TarFil.Text, Ext)
    End If
  End Sub

  Private Sub TopSel_Click(ByVal sender As Object, ByVal e As EventArgs) Handles TopSel.Click
    Using fDlg As New FolderBrowserDialog
      fDlg.Description = "Top Folder"
      fDlg.ShowNewFolderButton = False
      ' With a folder already set, browsing opens at it under My Computer; otherwise the dialog's
      ' own start folder is used.
      If GenStrings.IsValid(TopFol.Text) Then
        fDlg.RootFolder = Environment.SpecialFolder.MyComputer
        fDlg.SelectedPath = TopFol.Text + "\"
      End If
      If fDlg.ShowDialog = OK Then TopFol.Text = fDlg.SelectedPath
    End Using
  End Sub
#End Region

End Class
