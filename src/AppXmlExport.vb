' Dialog that writes a LandXML 1.2 file from the current drawing's alignments, parcels, survey
' points and TIN surfaces. Load fills four list boxes from the drawing and preselects every entry,
' and the All and None buttons change that selection. Accept writes the chosen items section by
' section into the file named in FilNam, inside one transaction, and then closes the form. Numbers
' are formatted in invariant culture and coordinate pairs are written Y then X, so regional
' settings do not change the output. Nothing is written until Accept runs, and an existing file is
' overwritten.
Imports ACSupRoutines
Imports Annotate101.Annotation101
Imports Teigha.DatabaseServices
Imports Teigha.Geometry
Imports Teigha.GraphicsInterface
Imports Teigha.Runtime
Imports DotNetSupp
Imports DotNetSupp.DotNetSupp
Imports DotNetSupp.GenStrings
Imports IcMgd.IcSupport
Imports System.IO
Imports System.Text

Public Class AppXmlExport
    ''' <summary>
    ''' Cleared at the end of MainForm_Load, once the lists are filled and preselected.
    ''' </summary>
    Private IsInit As Boolean = True

    ''' <summary>
    ''' Help topic key passed to ShowHelp by ShoHlp_Click.
    ''' </summary>
    Private ReadOnly ObjKey As String = "DwgXmlExp"

    ''' <summary>
    ''' Builds the whole file in one pass: header, units and application, then the alignment,
    ''' parcel, point and surface sections. Each section is written only if its list has a
    ''' selection. Elements are written as plain text lines, so every user-supplied name goes
    ''' through SecurityElement.Escape to keep the markup well formed.
    ''' </summary>
    Private Sub Accept_Click(sender As Object, e As EventArgs) Handles Accept.Click
        If GenStrings.IsValid(FilNam.Text) Then
            ' This start time feeds the header's date and time attributes and the elapsed-seconds
            ' message at the end.
            Dim Beg As Date = Now

            EchoString(ActEdt, "DS> Creating Output File ... ", False)
            ' Lets the editor repaint so the message appears before the export work begins.
            DoEvents()

            ' Drawing objects such as alignment polylines are opened through this transaction. It
            ' is committed only after the file is finished, so an exception anywhere before that
            ' skips the commit.
            Using ActTrn As Transaction = ActDbs.TransactionManager.StartTransaction
                Dim Obj As PrjDatRec = SystemDetails("")

                ' False overwrites rather than appends, and UTF8Encoding(False) omits the
                ' byte-order mark so the file begins directly with the XML declaration.
                Using fw As StreamWriter = New StreamWriter(FilNam.Text, False, New UTF8Encoding(False))
                    fw.WriteLine("<?xml version='1.0'?>")
                    fw.WriteLine($"<LandXML xmlns='http://www.landxml.org/schema/LandXML-1.2' xmlns:xsi='http://www.w3.org/2001/XMLSchema-instance' " &
                                 $"xsi:schemaLocation='http://www.landxml.org/schema/LandXML-1.2 http://www.landxml.org/schema/LandXML-1.2/LandXML-1.2.xsd' " &
                                     $"date='{Beg.ToString("yyyy-MM-dd", System.Globalization.CultureInfo.InvariantCulture)}' time='{Beg.ToString("HH:mm:ss", System.Globalization.CultureInfo.InvariantCulture)}' version='1.2' language='English' readOnly='false'>")

                    ' The project name is the output file name without folder or extension, so
                    ' C:\Jobs\Site.xml gives Site.
                    fw.WriteLine($"<Project name='{System.Security.SecurityElement.Escape(Path.GetFileNameWithoutExtension(FilNam.Text))}'/>")
                    fw.WriteLine($"{StrDup(2, " ")}<Units>")

                    ' Only UniVal 2 (the imperial block) and 6 (the metric block) are handled. Any
                    ' other value leaves the Units element empty.
                    Select Case Obj.UniVal
                        Case 2
                            fw.WriteLine($"{StrDup(4, " ")}<Imperial linearUnit='foot' areaUnit='squareFoot' volumeUnit='cubicYard' angularUnit='decimal degrees' directionUnit='decimal degrees' temperatureUnit='fahrenheit' pressureUnit='inHG'/>")
                        Case 6
                            fw.WriteLine($"{StrDup(4, " ")}<Metric linearUnit='meter' areaUnit='squareMeter' volumeUnit='cubicMeter' angularUnit='decimal degrees' directionUnit='decimal degrees' temperatureUnit='celsius' pressureUnit='milliBars'/>")
                    End Select

                    fw.WriteLine($"{StrDup(2, " ")}</Units>")
                    fw.WriteLine($"{StrDup(2, " ")}<Application name='MapWorks' version='{My.Application.Info.Version}' manufacturer='AlreMex LLC' manufacturerURL='www.alremex.com'/>")

                    If (AliLst.SelectedItems.Count > 0) Then
                        fw.WriteLine($"{StrDup(2, " ")}<Alignments>")

                        For Each Key As String In AliLst.SelectedItems
                            Dim AliObj As AlignInfo = GetInfo(Key)

                            ' The entity is opened only to test whether it is closed. The vertex
                            ' list comes from GetPolyLine on the same id.
                            Dim MyPly As Polyline = AliObj.HorOid.GetObject(OpenMode.ForRead)
                            Dim Pts As List(Of Vertex3d) = GenFigures.GetData(Alignments.GetPolyLine(AliObj.HorOid))

                            ' For a closed figure the first vertex is repeated at the end, so the
                            ' segment loop below also writes the closing segment even though it
                            ' stops one short of the last point. Four closed vertices become five
                            ' points and four segments; four open vertices give three segments.
                            If SupExtEntity.IsClosed(MyPly) Then
                                Pts.Add(Pts.Item(0))
                            End If

                            ' Built after the closing point is appended, so its indices line up
                            ' with Pts.
                            Dim pl3d = Vertex3dList.Points(Pts)

                            fw.WriteLine($"{StrDup(4, " ")}<Alignment name='{System.Security.SecurityElement.Escape(Key)}' staStart='{AliObj.BegSta.ToString(System.Globalization.CultureInfo.InvariantCulture)}' length='{AliObj.TotLen.ToString(System.Globalization.CultureInfo.InvariantCulture)}'>")
                            fw.WriteLine($"{StrDup(6, " ")}<CoordGeom>")

                            ' Segment Pt runs from point Pt to point Pt+1, so the last index is
                            ' Count-2.
                            For Pt As Integer = 0 To Pts.Count - 2
                                Dim pt0 = pl3d.Item(0 + Pt)
                                Dim pt1 = pl3d.Item(1 + Pt)

                                ' The bulge stored on a segment's start vertex decides its type.
                                ' Exactly zero writes a straight Line; any other value writes a
                                ' Curve. Coordinates are written as Y then X with eight decimals.
                                Select Case Pts.Item(Pt).Bulge.Equals(0.0)
                                    Case True
                                        fw.WriteLine($"{StrDup(8, " ")}<Line>")
                                        fw.WriteLine($"{StrDup(10, " ")}<Start>{pt0.Y.ToString("F8", System.Globalization.CultureInfo.InvariantCulture)} {pt0.X.ToString("F8", System.Globalization.CultureInfo.InvariantCulture)}</Start>")
                                        fw.WriteLine($"{StrDup(10, " ")}<End>{pt1.Y.ToString("F8", System.Globalization.CultureInfo.InvariantCulture)} {pt1.X.ToString("F8", System.Globalization.CultureInfo.InvariantCulture)}</End>")
                                        fw.WriteLine($"{StrDup(8, " ")}</Line>")

                                    Case False
                                        ' The arc is rebuilt from the chord end points and the
                                        ' bulge so its center, radius and turning direction can be
                                        ' read. Using disposes it once its elements are written.
                                        Using Arc = CircularArcBy.ChordBulge(pt0, pt1, Pts(Pt).Bulge, ArcDirFromBulge(Pts(Pt).Bulge))
                                            ' The rot attribute is read from the rebuilt arc, not
                                            ' taken from the bulge directly.
                                            fw.WriteLine($"{StrDup(8, " ")}<Curve rot='{IIf(ExtCircularArc.Clockwise(Arc), "cw", "ccw")}' radius='{Arc.Radius.ToString(System.Globalization.CultureInfo.InvariantCulture)}' crvType='arc'>")
                                            fw.WriteLine($"{StrDup(10, " ")}<Start>{pt0.Y.ToString("F8", System.Globalization.CultureInfo.InvariantCulture)} {pt0.X.ToString("F8", System.Globalization.CultureInfo.InvariantCulture)}</Start>")
                                            fw.WriteLine($"{StrDup(10, " ")}<Center>{Arc.Center.Y.ToString("F8", System.Globalization.CultureInfo.InvariantCulture)} {Arc.Center.X.ToString("F8", System.Globalization.CultureInfo.InvariantCulture)}</Center>")
                                            fw.WriteLine($"{StrDup(10, " ")}<End>{pt1.Y.ToString("F8", System.Globalization.CultureInfo.InvariantCulture)} {pt1.X.ToString("F8", System.Globalization.CultureInfo.InvariantCulture)}</End>")
                                            fw.WriteLine($"{StrDup(8, " ")}</Curve>")
                                        End Using

                                End Select
                            Next

                            fw.WriteLine($"{StrDup(6, " ")}</CoordGeom>")
                            fw.WriteLine($"{StrDup(4, " ")}</Alignment>")
                        Next

                        fw.WriteLine($"{StrDup(2, " ")}</Alignments>")
                    End If

                    If (ParLst.SelectedItems.Count > 0) Then
                        fw.WriteLine($"{StrDup(2, " ")}<Parcels name='Common'>")

                        For Each Key As String In ParLst.SelectedItems
                            Dim prc = Parcels.GetData(Key, False)
                            ' Unlike alignments, no closing point is appended here. The loop below
                            ' wraps the last segment back to the first vertex instead.
                            Dim Pts As List(Of Vertex3d) = GenFigures.GetData(prc.PlnObj)
                            Dim pl3d = Vertex3dList.Points(Pts)

                            fw.WriteLine($"{StrDup(4, " ")}<Parcel name='{System.Security.SecurityElement.Escape(Key)}' area='{prc.AreVal.ToString(System.Globalization.CultureInfo.InvariantCulture)}' desc='{System.Security.SecurityElement.Escape(prc.DesVal)}'>")
                            fw.WriteLine($"{StrDup(6, " ")}<CoordGeom>")

                            For Pt As Integer = 0 To Pts.Count - 1
                                Dim pt0 = pl3d.Item(0 + Pt)
                                ' The last vertex pairs with vertex 0. Four vertices therefore
                                ' give four segments, the fourth running from vertex 3 back to
                                ' vertex 0.
                                Dim pt1 = If(Pt < Pts.Count - 1, pl3d.Item(1 + Pt), pl3d.Item(0))

                                Select Case Pts.Item(Pt).Bulge.Equals(0.0)
                                    Case True
                                        fw.WriteLine($"{StrDup(8, " ")}<Line>")
                                        fw.WriteLine($"{StrDup(10, " ")}<Start>{pt0.Y.ToString("F8", System.Globalization.CultureInfo.InvariantCulture)} {pt0.X.ToString("F8", System.Globalization.CultureInfo.InvariantCulture)}</Start>")
                                        fw.WriteLine($"{StrDup(10, " ")}<End>{pt1.Y.ToString("F8", System.Globalization.CultureInfo.InvariantCulture)} {pt1.X.ToString("F8", System.Globalization.CultureInfo.InvariantCulture)}</End>")
                                        fw.WriteLine($"{StrDup(8, " ")}</Line>")

                                    Case False
                                        Using Arc = CircularArcBy.ChordBulge(pt0, pt1, Pts(Pt).Bulge, ArcDirFromBulge(Pts(Pt).Bulge))
                                            fw.WriteLine($"{StrDup(8, " ")}<Curve rot='{IIf(ExtCircularArc.Clockwise(Arc), "cw", "ccw")}' radius='{Arc.Radius.ToString(System.Globalization.CultureInfo.InvariantCulture)}' crvType='arc'>")
                                            fw.WriteLine($"{StrDup(10, " ")}<Start>{pt0.Y.ToString("F8", System.Globalization.CultureInfo.InvariantCulture)} {pt0.X.ToString("F8", System.Globalization.CultureInfo.InvariantCulture)}</Start>")
                                            fw.WriteLine($"{StrDup(10, " ")}<Center>{Arc.Center.Y.ToString("F8", System.Globalization.CultureInfo.InvariantCulture)} {Arc.Center.X.ToString("F8", System.Globalization.CultureInfo.InvariantCulture)}</Center>")
                                            fw.WriteLine($"{StrDup(10, " ")}<End>{pt1.Y.ToString("F8", System.Globalization.CultureInfo.InvariantCulture)} {pt1.X.ToString("F8", System.Globalization.CultureInfo.InvariantCulture)}</End>")
                                            fw.WriteLine($"{StrDup(8, " ")}</Curve>")
                                        End Using

                                End Select
                            Next

                            fw.WriteLine($"{StrDup(6, " ")}</CoordGeom>")
                            fw.WriteLine($"{StrDup(4, " ")}</Parcel>")
                        Next

                        fw.WriteLine($"{StrDup(2, " ")}</Parcels>")
                    End If

                    If (PntLst.SelectedItems.Count > 0) Then
                        ' Every survey point is loaded once and indexed by name; when names
                        ' repeat, the first one met is kept. The group expansion below looks
                        ' points up by name in this index.
                        Dim Pts As List(Of SurveyPoint) = GetAll()
                        Dim PtD As New SortedDictionary(Of String, SurveyPoint)

                        For Each Pt In Pts
                            If Not PtD.ContainsKey(Pt.Point) Then
                                PtD.Add(Pt.Point, Pt)
                            End If
                        Next

                        Dim allPts As New List(Of String)

                        ' Each selected group expands to point names through GroupRange and
                        ' RangeList, and CheckAdd merges those names into allPts.
                        For Each Pnt As String In PntLst.SelectedItems
                            For Each Cur As String In RangeList(GroupRange(Pnt))
                                GenStrings.CheckAdd(allPts, Cur)
                            Next
                        Next

                        ' The CgPoint list is written in this numeric-alpha order, not in
                        ' selection order.
                        GenStrings.SortNumericAlpha(allPts)

                        fw.WriteLine($"{StrDup(2, " ")}<CgPoints>")

                        For Each Str As String In allPts
                            ' Names that have no matching survey point are skipped without output.
                            If PtD.ContainsKey(Str) Then
                                Dim Pnt As SurveyPoint = PtD(Str)

                                ' Apostrophes are stripped from the description before escaping.
                                ' The element text is northing, easting and elevation with eight,
                                ' eight and six decimals.
                                fw.WriteLine($"{StrDup(4, " ")}<CgPoint name='{System.Security.SecurityElement.Escape(Pnt.Point)}' code='{System.Security.SecurityElement.Escape(Pnt.RawDescription.Replace("'", ""))}'>{Pnt.Northing.ToString("F8", System.Globalization.CultureInfo.InvariantCulture)} {Pnt.Easting.ToString("F8", System.Globalization.CultureInfo.InvariantCulture)} {Pnt.Elevation.ToString("F6", System.Globalization.CultureInfo.InvariantCulture)}</CgPoint>")
                            End If
                        Next

                        fw.WriteLine($"{StrDup(2, " ")}</CgPoints>")

                        ' A second pass writes one named CgPoints block per selected group,
                        ' holding only pntRef links to the points written above. The group whose
                        ' upper-cased name is _ALL POINTS gets no such block.
                        For Each Key As String In PntLst.SelectedItems
                            If Not Key.ToUpper.Equals("_ALL POINTS") Then
                                fw.WriteLine($"{StrDup(2, " ")}<CgPoints name='{System.Security.SecurityElement.Escape(Key)}'>")

                                For Each Str As String In RangeList(GroupRange(Key))
                                    fw.WriteLine($"{StrDup(4, " ")}<CgPoint pntRef='{System.Security.SecurityElement.Escape(Str)}'></CgPoint>")
                                Next

                                fw.WriteLine($"{StrDup(2, " ")}</CgPoints>")
                            End If
                        Next
                    End If

                    If (SurLst.SelectedItems.Count > 0) Then
                        fw.WriteLine($"{StrDup(2, " ")}<Surfaces>")

                        For Each Key As String In SurLst.SelectedItems
                            ' List entries are display keys; KeyName maps each one to the stored
                            ' surface name. The first three characters of that name select the
                            ' type, and only TIN surfaces produce a Surface element.
                            Dim KeyNam As String = Surfaces.KeyName(Key)
                            Dim TypStr As String = KeyNam.Substring(0, 3)

                            If TypStr = "TIN" Then
                                Dim tin = New TinSurface

                                ' Prompting is switched off before loading so the export runs
                                ' without interaction.
                                tin.ShowPrompt(False)
                                tin.LoadTin(KeyNam, False)

                                ' elevMax and elevMin come from the Z values of these extents.
                                Dim Ext As Extents3d = tin.Extents
                                Dim Pts As List(Of Point3d) = tin.Points
                                Dim Tri As List(Of TinSupport.TinTriangle) = tin.GetTriangleIds

                                fw.WriteLine($"{StrDup(4, " ")}<Surface name='{System.Security.SecurityElement.Escape(Key)}' desc='{System.Security.SecurityElement.Escape(tin.Description)}'>")
                                fw.WriteLine($"{StrDup(6, " ")}<SourceData>")
                                fw.WriteLine($"{StrDup(6, " ")}</SourceData>")
                                fw.WriteLine($"{StrDup(6, " ")}<Definition surfType='TIN' elevMax='{Ext.MaxPoint.Z.ToString(System.Globalization.CultureInfo.InvariantCulture)}' elevMin='{Ext.MinPoint.Z.ToString(System.Globalization.CultureInfo.InvariantCulture)}'>")
                                fw.WriteLine($"{StrDup(8, " ")}<Pnts>")

                                ' Point ids start at 1, so list index 0 becomes id 1.
                                For PntIdx As Integer = 0 To Pts.Count - 1
                                    Dim TinPnt As Point3d = Pts.Item(PntIdx)
                                    ' FormattableString.Invariant keeps a period as the decimal
                                    ' separator whatever the culture. These values use default
                                    ' formatting, not a fixed number of decimals.
                                    Dim PntTxt As String = FormattableString.Invariant($"{TinPnt.Y} {TinPnt.X} {TinPnt.Z}")

                                    fw.WriteLine($"{StrDup(10, " ")}<P id='{Format(PntIdx + 1, "")}'>{PntTxt}</P>")
                                Next

                                fw.WriteLine($"{StrDup(8, " ")}</Pnts>")
                                fw.WriteLine($"{StrDup(8, " ")}<Faces>")

                                ' Triangle vertex indices are zero-based positions in the point
                                ' list. Each is widened to Long and increased by 1 to match the P
                                ' ids above, so a triangle on points 0, 1, 2 is written as 1 2 3.
                                For Face As Long = 0 To Tri.Count - 1
                                    fw.WriteLine($"{StrDup(10, " ")}<F>{CType(Tri.Item(Face).Id1, Long) + 1} {CType(Tri.Item(Face).Id2, Long) + 1} {CType(Tri.Item(Face).Id3, Long) + 1}" & "</F>")
                                Next

                                fw.WriteLine($"{StrDup(8, " ")}</Faces>")
                                fw.WriteLine($"{StrDup(6, " ")}</Definition>")
                                fw.WriteLine($"{StrDup(4, " ")}</Surface>")

                                ' Drops the reference before the next selected surface is loaded.
                                tin = Nothing
                            End If
                        Next

                        fw.WriteLine($"{StrDup(2, " ")}</Surfaces>")
                    End If

                    fw.WriteLine("</LandXML>")
                    fw.Close()
                End Using

                ' Reached only after the stream has been written and closed.
                ActTrn.Commit()
            End Using

            ' Reports elapsed wall-clock time since Beg on the command line.
            EchoString(ActEdt, $"DS> Creating Output File ... {Now.Subtract(Beg).TotalSeconds.ToString("0.0000 Seconds")}", True)
            DoEvents()

            ' The form closes only after a completed write; an invalid file name leaves it open
            ' with the message below.
            Close()
        Else
            MsgBox("No Output File Designated", MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, Me.Text)

        End If
    End Sub

    ''' <summary>
    ''' Selects every alignment. Load also calls this directly, with Nothing for both arguments.
    ''' </summary>
    Private Sub AliAll_Click(sender As Object, e As EventArgs) Handles AliAll.Click
        For X As Integer = 0 To AliLst.Items.Count - 1
            AliLst.SetSelected(X, True)
        Next
    End Sub

    ''' <summary>
    ''' Clears every alignment selection, so the alignment section is left out of the file.
    ''' </summary>
    Private Sub AliNon_Click(sender As Object, e As EventArgs) Handles AliNon.Click
        For X As Integer = 0 To AliLst.Items.Count - 1
            AliLst.SetSelected(X, False)
        Next
    End Sub

    Private Sub Cancel_Click(sender As Object, e As EventArgs) Handles Cancel.Click
        Close()
    End Sub

    ''' <summary>
    ''' The dialog starts in the drawing's folder. A chosen name only fills FilNam; nothing is
    ''' written until Accept.
    ''' </summary>
    Private Sub FilSel_Click(sender As Object, e As EventArgs) Handles FilSel.Click
        Using sfd As New SaveFileDialog
            sfd.Filter = "LandXml Files (*.xml)|*.xml"
            sfd.Title = "Specify Output File"
            sfd.InitialDirectory = DwgPath(ActEdt)

            If sfd.ShowDialog = Windows.Forms.DialogResult.OK Then
                FilNam.Text = sfd.FileName
            End If
        End Using
    End Sub

    Private Sub MainForm_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing

    End Sub

    ''' <summary>
    ''' This works because Load sets KeyPreview, so the form sees keys before the focused control
    ''' does.
    ''' </summary>
    Private Sub MainForm_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Escape Then Me.Close()

    End Sub

    ''' <summary>
    ''' Fills each list inside a transaction and preselects all entries, so pressing Accept straight
    ''' away exports everything.
    ''' </summary>
    Private Sub MainForm_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        If DarkTheme(ActEdt) Then SetDark(Me, AppUseBlu)

        Using ActTrn As Transaction = ActDbs.TransactionManager.StartTransaction
            ' This local shadows the AliLst control, hence Me.AliLst on the next lines. PntLst
            ' follows the same pattern.
            Dim AliLst As List(Of String) = Alignments.GetList

            If AliLst.Count > 0 Then
                Me.AliLst.Items.AddRange(AliLst.ToArray)
                AliAll_Click(Nothing, Nothing)
            End If

            Dim PrcLst As List(Of String) = Parcels.List

            If PrcLst.Count > 0 Then
                ParLst.Items.AddRange(PrcLst.ToArray)
                ParAll_Click(Nothing, Nothing)
            End If

            Dim PntLst As List(Of String) = Points.GroupNames

            If PntLst.Count > 0 Then
                Me.PntLst.Items.AddRange(PntLst.ToArray)
                PntAll_Click(Nothing, Nothing)
            End If

            ' Only the dictionary keys are listed; Accept turns them back into stored names
            ' through Surfaces.KeyName.
            Dim Sur As Dictionary(Of String, String) = Surfaces.GetNameDict

            If Sur.Count > 0 Then
                For Each Cur As KeyValuePair(Of String, String) In Sur
                    Me.SurLst.Items.Add(Cur.Key)
                Next

                SurAll_Click(Nothing, Nothing)
            End If

            ActTrn.Commit()
        End Using

        ' For a saved drawing, the default output is the drawing's full path with .xml in place of
        ' its extension, so Site.dwg becomes Site.xml in the same folder.
        If Titled(ActEdt) Then
            Me.FilNam.Text = Path.ChangeExtension(FullName(ActEdt), ".xml")
        End If

        ' Needed so MainForm_KeyDown receives Escape whichever control has focus.
        Me.KeyPreview = True

        IsInit = False

        Me.Accept.Focus()

    End Sub

    ''' <summary>
    ''' Selects every parcel; Load calls this after filling the list.
    ''' </summary>
    Private Sub ParAll_Click(sender As Object, e As EventArgs) Handles ParAll.Click
        For X As Integer = 0 To ParLst.Items.Count - 1
            ParLst.SetSelected(X, True)
        Next
    End Sub

    Private Sub ParNon_Click(sender As Object, e As EventArgs) Handles ParNon.Click
        For X As Integer = 0 To ParLst.Items.Count - 1
            ParLst.SetSelected(X, False)
        Next
    End Sub

    ''' <summary>
    ''' Selects every point group; Load calls this after filling the list.
    ''' </summary>
    Private Sub PntAll_Click(sender As Object, e As EventArgs) Handles PntAll.Click
        For X As Integer = 0 To PntLst.Items.Count - 1
            PntLst.SetSelected(X, True)
        Next
    End Sub

    Private Sub PntNon_Click(sender As Object, e As EventArgs) Handles PntNon.Click
        For X As Integer = 0 To PntLst.Items.Count - 1
            PntLst.SetSelected(X, False)
        Next
    End Sub

    Private Sub ShoHlp_Click(sender As Object, e As EventArgs) Handles ShoHlp.Click
        ShowHelp(ActEdt, ObjKey)
    End Sub

    ''' <summary>
    ''' Selects every surface key; Load calls this after filling the list.
    ''' </summary>
    Private Sub SurAll_Click(sender As Object, e As EventArgs) Handles SurAll.Click
        For X As Integer = 0 To SurLst.Items.Count - 1
            SurLst.SetSelected(X, True)
        Next
    End Sub

    ''' <summary>
    ''' Clearing every surface selection leaves the Surfaces section out of the file.
    ''' </summary>
    Private Sub SurNon_Click(sender As Object, e As EventArgs) Handles SurNon.Click
        For X As Integer = 0 To SurLst.Items.Count - 1
            SurLst.SetSelected(X, False)
        Next
    End Sub

End Class
