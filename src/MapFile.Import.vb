Option Explicit On
Option Strict Off
Imports System.Drawing
Imports System.IO
Imports System.Windows
Imports System.Windows.Forms
Imports DotNetSupp
Imports TorneTix.ShapeSupport
Imports TorneTix.SupExtDatabase
Imports TorneTix.SupExtEntity
Imports TorneTix.SupExtMath
Imports TorneTix.SupExtPoint3d
Imports TorneTix.SupExtString
Imports TorneTix.SupExtXmlFile

Imports Teigha.DatabaseServices
Imports Teigha.Geometry
Imports Teigha.GraphicsInterface

Partial Public Class MapFile

#Region "Map Import"

	''' <summary>
	''' Reads one map, survey or GIS file and turns its records into drawing entities, choosing a
	''' parser from the upper-cased file extension. Each parser builds new Teigha entities (points,
	''' 2D and 3D polylines, faces, lines, arcs, text and raster images) and appends them to the
	''' shared _EntLst; none are added to a database here. Most entities get layer _CurLay and
	''' ByLayer colour, while the GML and XML parsers create their own layers with LayerAdd, named
	''' after the file. Attributes are attached as extended data under the application name
	''' "DSMW_XDATA" through SupExtEntity.SetExtended, and several branches do this only when
	''' _ExtDat is set. Most branches set _ValMap, which decides the closing message, and the .TAB
	''' branch converts its file with an external tool and then calls Import again on the resulting
	''' MIF.
	''' </summary>
	Public Sub Import(ByVal FilNam As String)

		' Start time for the elapsed-seconds figure echoed after the Select Case finishes.
		Dim Tim As Date = Now

		TextSize(ActEdt)
		EchoString(ActEdt, "DS> Reading Map File ... ", False)
		GenSystem.DoEvents()

		' The bare file name is reused later as a layer-name prefix (GML, XML), in progress
		' messages (GZ) and as the FILE attribute of GPX waypoints.
		Dim LayNam As String = Path.GetFileNameWithoutExtension(FilNam)
		' Upper-casing makes the extension match case-insensitive, so "roads.Kmz" selects the
		' ".KMZ" case.
		Dim FilExt As String = Path.GetExtension(FilNam).ToUpper

		Select Case FilExt

			Case ".BLN"

				' BLN blocks are a header line followed by exactly as many vertex lines as the
				' header announces, repeated until ReadLine returns Nothing.
				Using RdrStr As New StreamReader(FilNam)
					Do While True
						Dim Buffer As String = RdrStr.ReadLine
						If Buffer Is Nothing Then Exit Do
						' The vertex count is the first comma field once double quotes and empty
						' ",," pairs are removed; a header of 4,1 gives XY_Count 4, so the next
						' four lines are read as vertices.
						Dim XY_Count As Int32 = CInt(Buffer.Replace(Chr(34), "").Replace(",,", "").Split(","c)(0))
						Dim Geom3d As New List(Of Point3d)
						For i As Int32 = 1 To XY_Count
							Buffer = RdrStr.ReadLine
							' Each vertex line is parsed by Str2P3D in X, Y, Z order, and the
							' block's lines are consumed even if no polyline is made from them.
							Geom3d.Add(Str2P3D(Buffer, "XYZ"))
						Next
						' A polyline needs at least two vertices, so a one-point block is read and
						' then discarded.
						If Geom3d.Count > 1 Then
							Dim Polyln As New Polyline(Geom3d.Count)
							Polyln.SetDatabaseDefaults()
							For i As Int32 = 0 To Geom3d.Count - 1
								Polyln.AddVertexAt(i, New Point2d(Geom3d(i).X, Geom3d(i).Y), 0, 0, 0)
							Next
							' A lightweight Polyline has one elevation for all vertices, so only
							' the first vertex's Z is kept and the Z of the others is dropped.
							Polyln.Elevation = Geom3d(0).Z
							Polyln.LayerId = _CurLay
							' Colour index 256 is ByLayer, so the entity takes the colour of
							' _CurLay; the other branches use the same value for the same reason.
							Polyln.ColorIndex = 256
							_EntLst.Add(Polyln)
						End If
					Loop
					RdrStr.Close()
				End Using
				_ValMap = True


			'####################################################################################

			Case ".CSV"

				Using RdSt As New StreamReader(FilNam)
					' Only a file whose first line equals this header exactly, case and separators
					' included, is read; any other CSV adds nothing, yet _ValMap is still set
					' afterwards.
					If RdSt.ReadLine = "VIDEO;DATE;TIME;LAT;LON;ALT_MTRS;SPEED_KMTRS;DIRECTION" Then
						' Peek returns -1 at end of stream, which ends the loop after the last
						' data line.
						Do While RdSt.Peek >= 0.0
							Dim Buffer As String = RdSt.ReadLine
							' Fields are taken by position in header order: 0 video, 1 date, 2
							' time, 3 latitude, 4 longitude, 5 altitude, 6 speed, 7 direction.
							Dim SplitLn As New List(Of String)(Buffer.Split(";"c))

							Dim Northing As Double = 0.0
							Dim Easting As Double = 0.0
							Dim Elevation As Double = 0.0

							' Both latitude and longitude must contain a space to be read as
							' degrees and decimal minutes; e.g. 59 54.6'N becomes 59 54.6 N after
							' the apostrophe is replaced, giving 59 + 54.6 / 60 = 59.91.
							If SplitLn.Item(3).Contains(" ") AndAlso SplitLn.Item(4).Contains(" ") Then
								Dim SplitItm As New List(Of String)(SplitLn.Item(3).Replace("'"c, " "c).Split(" "c))
								Northing = CDbl(SplitItm.Item(0))
								Northing += CDbl(SplitItm.Item(1)) / 60.0
								' A southern latitude is negated, and below a western longitude is
								' negated, so the result is signed decimal degrees.
								If SplitItm.Item(2) = "S" Then
									Northing = -Northing
								End If
								SplitItm = New List(Of String)(SplitLn.Item(4).Replace("'"c, " "c).Split(" "c))
								Easting = CDbl(SplitItm.Item(0))
								Easting += CDbl(SplitItm.Item(1)) / 60.0
								If SplitItm.Item(2) = "W" Then
									Easting = -Easting
								End If
							Else
								' Without spaces both fields are taken as decimal degrees,
								' converted by CDbl under the current culture.
								Northing = CDbl(SplitLn.Item(3))
								Easting = CDbl(SplitLn.Item(4))
							End If

							Elevation = CDbl(SplitLn.Item(5))

							' Longitude goes to X and latitude to Y with no projection, so the
							' point stays in degrees and carries the altitude as Z.
							Dim Geom3D As New Point3d(Easting, Northing, Elevation)
							' The non-coordinate fields are kept on the point as text extended
							' data so nothing from the row is lost.
							Dim XDataLst As New Dictionary(Of String, String) From {
								{"Video", SplitLn.Item(0)},
								{"Date", SplitLn.Item(1)},
								{"Time", SplitLn.Item(2)},
								{"Speed", SplitLn.Item(6)},
								{"Direction", SplitLn.Item(7)}
								}
							Dim DbPnt As New DBPoint(Geom3D)
							DbPnt.SetDatabaseDefaults()
							DbPnt.LayerId = _CurLay
							DbPnt.ColorIndex = 256
							SupExtEntity.SetExtended(DbPnt, XDataLst, "DSMW_XDATA")
							_EntLst.Add(DbPnt)
						Loop
						RdSt.Close()
					End If
				End Using
				_ValMap = True

			'####################################################################################

			Case ".DLG", ".OPT" ' US DEMs USGS

				Dim Buffer As String = ""
				Using RdrStr As New StreamReader(FilNam) ' layer = elevation

					' The whole file is read at once because records are grouped by looking at the
					' line that follows a group.
					Buffer = RdrStr.ReadToEnd
					Dim Terminator As String = ""
					' CRLF is tested before LF because any CRLF file also contains LF; a file with
					' neither leaves Terminator empty.
					If Buffer.Contains(vbCrLf) Then
						Terminator = vbCrLf
					ElseIf Buffer.Contains(vbLf) Then
						Terminator = vbLf
					End If
					Dim DlgStr As New List(Of String)
					' a and b hold the start columns of X and Y for the three coordinate pairs on
					' a continuation record; index 0 is never used because m cycles 1, 2, 3.
					Dim a() As Int32 = {0, 1, 25, 49}
					Dim b() As Int32 = {0, 13, 37, 61}

					' CChar keeps only the first character of the terminator, so a CRLF file is
					' split on CR and the leftover LF is stripped from each record below.
					Dim Lin() As String = Buffer.Split(CChar(Terminator))
					' The first 15 lines are header and are skipped.
					For i As Int32 = 15 To Lin.Length - 1
						Dim Record As String = Lin(i).Replace(vbLf, "")

						' A group ends at an empty record, or at a record that starts with a
						' non-space after the first data line, because continuation records begin
						' with a space.
						Dim TrmFun As Boolean = False
						If i = Lin.Length OrElse Record.Length = 0 Then
							TrmFun = True
						ElseIf Record.Substring(0, 1) <> " " AndAlso i > 15 Then
							TrmFun = True
						End If

						If TrmFun Then
							' The first character of the group's first record selects the element
							' type, and the group is emptied whether or not that type is handled.
							If DlgStr(0).Length > 0 Then
								Select Case DlgStr(0).Substring(0, 1)

									Case "A" ' contains Quadrangle corner coordinates in X (m) and Y (m) a
										' X and Y sit in fixed 11-character columns starting at
										' offsets 7 and 19 of the element record.
										Dim X As Double = CDbl(DlgStr(0).Substring(7, 11).Trim())
										Dim Y As Double = CDbl(DlgStr(0).Substring(19, 11).Trim())
										Dim Geom3d As New Point3d(X, Y, 0.0)
										Dim DbPnt As New DBPoint(Geom3d)
										DbPnt.SetDatabaseDefaults()
										DbPnt.LayerId = _CurLay
										DbPnt.ColorIndex = 256
										_EntLst.Add(DbPnt)


									Case "L" ' contains profile coordinates in X (m) and Y (m)
										' The number of coordinate pairs of a line element is read
										' from columns 43 to 48; one pair or none creates nothing.
										Dim NumPro As Int32 = CInt(DlgStr(0).Substring(43, 6))
										If NumPro > 1 Then
											Dim Polyln As New Polyline(NumPro)
											Polyln.SetDatabaseDefaults()
											Dim k As Int32 = 0 ' profile ix
											Dim n As Int32 = 1 ' Lin Ix
											Dim m As Int32 = 1 ' consists of 4 records with 4 coordinate values with widths (11,13,25,37,49)
											' For NumPro 4 the loop reads record 1 at columns
											' 1/13, 25/37, 49/61, then moves to record 2 at
											' columns 1/13, since n advances and m wraps to 1
											' after every third pair.
											For j As Int32 = 1 To NumPro
												Dim X As Double = CDbl(DlgStr(n).Substring(a(m), 11).Trim())
												Dim Y As Double = CDbl(DlgStr(n).Substring(b(m), 11).Trim())
												Polyln.AddVertexAt(j - 1, New Point2d(X, Y), 0, 0, 0)
												n = IIf(m = 3, n + 1, n)
												m = IIf(m = 3, 1, m + 1)
												k += 1
											Next
											' DLG coordinates carry no height, so the polyline
											' sits at elevation 0.
											Polyln.Elevation = 0.0
											Polyln.LayerId = _CurLay
											Polyln.ColorIndex = 256
											_EntLst.Add(Polyln)
										End If


									Case "N" ' contains network coordinates in X (m) and Y (m)
										Dim X As Double = CDbl(DlgStr(0).Substring(7, 11).Trim())
										Dim Y As Double = CDbl(DlgStr(0).Substring(19, 11).Trim())
										Dim Geom3d As New Point3d(X, Y, 0.0)
										Dim DbPnt As New DBPoint(Geom3d)
										DbPnt.SetDatabaseDefaults()
										DbPnt.LayerId = _CurLay
										DbPnt.ColorIndex = 256
										_EntLst.Add(DbPnt)

								End Select
							End If
							' Clearing before the Add below means the record that closed the
							' previous group becomes the first record of the next one.
							DlgStr.Clear()
						End If
						DlgStr.Add(Record)
					Next

					RdrStr.Close()
				End Using
				_ValMap = True

			'####################################################################################

			Case ".FLT"

				' Read as ASCII; split on LF only, so any CR left at a line end is removed by the
				' Trim applied to each line.
				Dim Buffer As String = File.ReadAllText(FilNam, System.Text.Encoding.ASCII)
				Dim MapFl As New List(Of String)(Buffer.Split(vbLf))
				' A leading comment line starting with # is discarded so it is not parsed as
				' coordinates.
				If MapFl.Item(0).StartsWith("#") Then
					MapFl.RemoveAt(0)
				End If
				' Trailing blank lines are removed so that the END sentinel appended next follows
				' the last coordinate line directly.
				While Not GenStrings.IsValid(MapFl.Item(MapFl.Count - 1).Trim)
					MapFl.RemoveAt(MapFl.Count - 1)
				End While
				' The END sentinel forces the last collected breakline to be written, because
				' writing only happens when END or a new marker line is seen.
				MapFl.Add("END")
				Dim Descript As String = ""
				Dim PntStr As New List(Of Point3d)
				For i As Int32 = 0 To MapFl.Count - 1
					Dim Cordnts As String = MapFl.Item(i).Trim
					' A line starting with a letter (the S marker) starts a breakline and may carry its description.
					Dim Marker As Boolean = Char.IsLetter(Cordnts, 0)
					' The current breakline is written before the marker line's own point and
					' description are taken, so it keeps the description that was read with its
					' own first line.
					If (Cordnts = "END" Or Marker) AndAlso PntStr.Count > 0 Then
						Dim Plin3d As New Polyline3d(Poly3dType.SimplePoly, SupExtPntCollection.ToCollection(PntStr), False)
						Plin3d.SetDatabaseDefaults()
						Plin3d.LayerId = _CurLay
						Plin3d.ColorIndex = 256
						If GenStrings.IsValid(Descript) Then
							Dim XDataLst As New Dictionary(Of String, String) From {
								{"DESCRIPTION", Descript}
							}
							' Extended data is attached only when the breakline's description is
							' non-empty.
							SupExtEntity.SetExtended(Plin3d, XDataLst, "DSMW_XDATA")
						End If
						_EntLst.Add(Plin3d)
						PntStr.Clear()
					End If
					If Cordnts <> "END" Then
						If Marker Then
							' The marker letter is dropped so the rest of the line parses as X Y
							' Z.
							Cordnts = Cordnts.Substring(1)
						End If
						' Splitting on single spaces means the first three tokens are X, Y, Z; on
						' a marker line such as S100 200 10 road edge, tokens 3 onward form the
						' description "road edge".
						Dim Spl As New List(Of String)(Cordnts.Split(" "c))
						Dim Pnt3d As New Point3d(ToDouble(Spl(0)), ToDouble(Spl(1)), ToDouble(Spl(2)))
						PntStr.Add(Pnt3d)
						If Marker Then
							Descript = ""
							If Spl.Count > 3 Then
								For j As Int32 = 3 To Spl.Count - 1
									Descript += " " + Spl.Item(j)
								Next
								Descript = Descript.Trim
							End If
						End If
					End If
				Next
				_ValMap = True

			'####################################################################################

			Case ".UNG", ".LF"

				Dim PntLst As New List(Of Point3d)
				Using RdrStr As New StreamReader(FilNam)
					While RdrStr.Peek >= 0
						Dim SplStr As New List(Of String)
						' The trimmed line is passed through StripDouble before being split.
						Dim LinStr As String = StripDouble(RdrStr.ReadLine.Trim)
						If LinStr.Contains(",") Then
							SplStr = New List(Of String)(LinStr.Split(","c))
						End If
						' A space split overrides a comma split, so a line with both commas and
						' spaces is divided at the spaces.
						If LinStr.Contains(" ") Then
							SplStr = New List(Of String)(LinStr.Split(" "c))
						End If
						' A line with neither separator becomes a single token so that an END
						' keyword can be recognised.
						If SplStr.Count = 0 Then
							SplStr.Add(LinStr)
						End If
						If SplStr.Count = 1 Then
							' END closes the current polyline; an END with no pending points stops
							' reading, so two consecutive END lines end the file.
							If SplStr(0).ToUpper = "END" Then
								If PntLst.Count > 0 Then
									Dim Polyln As New Polyline(PntLst.Count)
									Polyln.SetDatabaseDefaults()
									For i As Int32 = 0 To PntLst.Count - 1
										Polyln.AddVertexAt(i, New Point2d(PntLst(i).X, PntLst(i).Y), 0, 0, 0)
									Next
									' The polyline takes its elevation from the first point only.
									Polyln.Elevation = PntLst(0).Z
									Polyln.LayerId = _CurLay
									Polyln.ColorIndex = 256
									_EntLst.Add(Polyln)
									PntLst.Clear()
								Else
									Exit While
								End If
							End If
						ElseIf SplStr.Count = 2 Then
							' Two tokens give a point at Z 0, three give X, Y, Z; lines with any
							' other token count are ignored.
							PntLst.Add(New Point3d(CDbl(SplStr(0)), CDbl(SplStr(1)), 0.0))
						ElseIf SplStr.Count = 3 Then
							PntLst.Add(New Point3d(CDbl(SplStr(0)), CDbl(SplStr(1)), CDbl(SplStr(2))))
						End If
					End While
					RdrStr.Close()
				End Using
				_ValMap = True

			'####################################################################################

			Case ".GEN", ".MOS", ".INP"

				Using RdSt As New StreamReader(FilNam, System.Text.Encoding.Default)

					' Rewinds the underlying stream to its first byte before any line is read.
					RdSt.BaseStream.Seek(0, SeekOrigin.Begin)

					Dim Descript As String = ""
					Dim OrdrLst As String = ""
					Dim LinCnt As Int32 = 0
					Dim CordMod As Int32 = 0
					Dim CordLst As New List(Of String)
					Dim NamedFeatures As New List(Of String)
					Dim PntLst As New List(Of Point3d)

					While RdSt.Peek >= 0.0
						Dim Buffer As String = RdSt.ReadLine.Trim
						If Buffer.Length > 0 Then
							' A line starting with CREA supplies a description taken from its last
							' comma- or space-separated part.
							If Buffer.ToUpper.StartsWith("CREA") Then
								If Buffer.Contains(",") Then
									Descript = Buffer.Substring(Buffer.LastIndexOf(",")).Trim
								Else
									Descript = Buffer.Substring(Buffer.LastIndexOf(" ")).Trim
								End If
							ElseIf Buffer.StartsWith("001") Then
								' The 001 record holds a list of coordinate formats between the
								' first pair of parentheses; ",/," separators are turned into "|"
								' before splitting into NamedFeatures.
								Dim LftSt As Int32 = Buffer.IndexOf("(")
								Dim RgtSt As Int32 = Buffer.IndexOf(")")
								Dim Buf1 As String = Buffer.Substring(LftSt + 1, RgtSt - LftSt - 1)
								NamedFeatures = New List(Of String)(Buf1.Replace(",/,", "|").Split("|"c))
							ElseIf Buffer.StartsWith("003") Then
								OrdrLst = ""
								' After separating ORDR and turning spaces into commas, a record
								' such as 003 ORDR D 1 2 3 splits into 003, ORDR, D, 1, 2, 3; item
								' 2 is the delimiter and items from 3 on build OrdrLst "1,2,3".
								Buffer = Buffer.Replace("003ORDR", "003 ORDR")
								Buffer = StripDouble(Buffer).Replace(" ", ",")
								Dim SpltStr() As String = Buffer.Split(CChar(","))
								Dim Delim As String = SpltStr(2)
								For i As Int32 = 3 To UBound(SpltStr)
									If GenStrings.IsValid(SpltStr(i)) Then
										OrdrLst &= IIf(OrdrLst.Length > 0, ",", "")
										OrdrLst &= Trim(CStr(GenStrings.ToInteger(SpltStr(i))))
									End If
								Next
							ElseIf Buffer.StartsWith("017") Then
								' ShapeCode
							ElseIf Buffer.StartsWith("080") Then
								' An 080 record starts a named feature; its space-free fields are
								' kept in CordLst, whose item 1 becomes the NAME attribute and
								' whose last item marks lines to skip in the six-field layout.
								CordMod = 1
								CordLst = New List(Of String)(StripSpaces(Buffer).Split(","c))
							ElseIf Buffer.StartsWith("999") Then
								' A 999 record ends reading, even if lines follow.
								Exit While
							Else
								If NamedFeatures.Count > 0 Then
									' CordMod is only ever 0 or 1 in this method, so the first
									' format entry in NamedFeatures is the one applied to
									' coordinate lines.
									CordMod = IIf(CordMod = 0, 1, CordMod)
									Dim PntStr As String = NamedFeatures(CordMod - 1)
									' The format entry's first character is used as the number of
									' fixed-width fields and its third and fourth characters as
									' each field's width; an entry such as 6F15.6 gives LonLen 6
									' and LatLen 15.
									Dim LonLen As Int32 = Mid(PntStr, 1, 1)
									Dim LatLen As Int32 = Mid(PntStr, 3, 2)
									If OrdrLst = "1,2,3" Then
										' With ordering 1,2,3, a line no longer than fields times
										' width is read as X, Y and, when there are three fields,
										' Z; Val returns 0 for blank or non-numeric text.
										If Buffer.Length <= LonLen * LatLen Then
											Dim Lon As Double = Val(Mid(Buffer, LatLen * 0 + 1, LatLen))
											Dim Lat As Double = Val(Mid(Buffer, LatLen * 1 + 1, LatLen))
											Dim Elv As Double = If(LonLen = 3, Val(Mid(Buffer, LatLen * 2 + 1, LatLen)), 0.0)

											' A positive X or Y adds a vertex using absolute
											' values, so signs are discarded.
											If Lon > 0 Or Lat > 0 Then
												PntLst.Add(New Point3d(Math.Abs(Lon), Math.Abs(Lat), Elv))
											ElseIf Lon = 0 And Lat = 0 Then
												If PntLst.Count = 1 Then
													Dim DbPnt As New DBPoint(PntLst(0))
													DbPnt.SetDatabaseDefaults()
													DbPnt.LayerId = _CurLay
													DbPnt.ColorIndex = 256
													_EntLst.Add(DbPnt)
													PntLst.Clear()
												ElseIf PntLst.Count > 1 Then
													' When SupExtPoint3d.IsFlat accepts the points, a 2D
													' polyline at the first point's elevation is made;
													' otherwise a 3D polyline keeps every Z.
													If SupExtPoint3d.IsFlat(PntLst, -1) Then
														Dim Polyln As New Polyline(PntLst.Count)
														Polyln.SetDatabaseDefaults()
														For i As Int32 = 0 To PntLst.Count - 1
															Dim Pnt As Point3d = PntLst(i)
															Polyln.AddVertexAt(i, New Point2d(Pnt.X, Pnt.Y), 0, 0, 0)
														Next
														Polyln.Elevation = PntLst(0).Z
														Polyln.LayerId = _CurLay
														Polyln.ColorIndex = 256
														' The NAME attribute comes from the last 080 record
														' read, so a feature without a preceding 080 record
														' has no CordLst item 1 to use.
														Dim XtdDat As New Dictionary(Of String, String) From {
															{"NAME", CordLst(1)}
														}
														SupExtEntity.SetExtended(Polyln, XtdDat, "DSMW_XDATA")
														_EntLst.Add(Polyln)
													Else
														Dim Plin3d As New Polyline3d(Poly3dType.SimplePoly, SupExtPntCollection.ToCollection(PntLst), False)
														Plin3d.SetDatabaseDefaults()
														Plin3d.LayerId = _CurLay
														Plin3d.ColorIndex = 256
														Dim XtdDat As New Dictionary(Of String, String) From {
															{"NAME", CordLst(1)}
														}
														SupExtEntity.SetExtended(Plin3d, XtdDat, "DSMW_XDATA")
														_EntLst.Add(Plin3d)
													End If
													PntLst.Clear()
												End If
											ElseIf Lon < 0 And Lat > 0 Then
												PntLst.Add(New Point3d(Math.Abs(Lon), Math.Abs(Lat), Elv))
											End If
										End If
									ElseIf LonLen = 6 And LatLen = 15 Then
										' The six-field layout needs lines of exactly fields times
										' width characters, e.g. 6 × 15 = 90, holding two X, Y, Z
										' triples; lines starting with CordLst's last item are
										' skipped.
										If Buffer.Length = LonLen * LatLen AndAlso Not Buffer.Trim.StartsWith(CordLst(CordLst.Count - 1)) Then
											' Option Strict Off lets the trimmed substrings
											' convert to Double implicitly.
											Dim Lon1 As Double = Buffer.Substring(LatLen * 0, LatLen).Trim
											Dim Lat1 As Double = Buffer.Substring(LatLen * 1, LatLen).Trim
											Dim Elv1 As Double = Buffer.Substring(LatLen * 2, LatLen).Trim
											Dim Lon2 As Double = Buffer.Substring(LatLen * 3, LatLen).Trim
											Dim Lat2 As Double = Buffer.Substring(LatLen * 4, LatLen).Trim
											Dim Elv2 As Double = Buffer.Substring(LatLen * 5, LatLen).Trim
											PntLst.Add(New Point3d(Lon1, Lat1, Elv1))
											PntLst.Add(New Point3d(Lon2, Lat2, Elv2))
											' Every two six-field lines supply four corners, which
											' become one 3D face before the list is emptied for
											' the next.
											If PntLst.Count = 4 Then
												Dim _3DFace As New Face(PntLst(0), PntLst(1), PntLst(2), PntLst(3), True, True, True, True)
												_3DFace.SetDatabaseDefaults()
												_3DFace.LayerId = _CurLay
												_3DFace.ColorIndex = 256
												_EntLst.Add(_3DFace)
												PntLst.Clear()
											End If
										End If
									End If
								End If
							End If
						End If
						LinCnt += 1
					End While

					RdSt.Close()
				End Using
				_ValMap = True


			'####################################################################################

			Case ".GEOJSON" ' extensions result in .FeatureCollection.GeoJson

				Dim StrtPrps As Int32
				Dim EndPrps As Int32
				Dim CordSrtx As Int32

				' GeoJSON coordinates are converted from latitude and longitude with
				' Project.FromLatLon, so a drawing coordinate system must be set first; without
				' one the branch reports an error and clears _ValMap.
				If GenStrings.IsValid(Project.DwgCodeGet) Then

					EchoString(ActEdt, "DS> Evaluating File Content ... ", False)
					GenSystem.DoEvents()

					' The whole text is upper-cased, so property names and values reach the
					' extended data in capitals, and angle brackets are replaced with question
					' marks.
					Dim IniStr As String = File.ReadAllText(FilNam).Trim.ToUpper
					IniStr = IniStr.Replace(">"c, "?"c).Replace("<"c, "?"c)

					' Inside each properties block, every colon from the opening brace to the
					' first closing brace becomes ¦, so a key:value pair survives the later
					' removal of colons as a key¦value token.
					StrtPrps = IniStr.IndexOf("PROPERTIES")
					While StrtPrps > -1
						Dim StrtBrc As Int32 = IniStr.IndexOf("{", StrtPrps)
						If StrtBrc = -1 Then Exit While
						EndPrps = IniStr.IndexOf("}", StrtPrps)
						For i As Int32 = StrtBrc To EndPrps
							If IniStr.Substring(i, 1) = ":"c Then
								IniStr = IniStr.Remove(i, 1).Insert(i, "¦")
							End If
						Next
						' Searching again from 10 characters past the last match, the length of
						' PROPERTIES, finds the next properties block.
						StrtPrps = IniStr.IndexOf("PROPERTIES", StrtPrps + 10)
					End While

					CordSrtx = IniStr.IndexOf("COORDINATES")
					While CordSrtx > -1
						Dim CurChr As String = "" : Dim PrvChr As String = ""
						' Each coordinates span runs from the keyword to the next closing brace; a
						' space that follows a comma inside it is marked with ~.
						Dim SposSubStr As String = IniStr.Substring(CordSrtx, IniStr.IndexOf("}", CordSrtx + 10) - CordSrtx + 1)
						For x As Int32 = 0 To SposSubStr.Length - 1
							CurChr = SposSubStr.Substring(x, 1)
							If PrvChr = "," And CurChr = " " Then
								' The marker keeps a pair such as 1.5, 2.5 together: it becomes
								' 1.5,~2.5, and after punctuation is blanked the " ~" join below
								' rewrites it as the single token 1.5,2.5.
								IniStr = IniStr.Remove(CordSrtx + x, 1).Insert(CordSrtx + x, "~")
							End If
							PrvChr = CurChr
						Next
						CordSrtx = IniStr.IndexOf("COORDINATES", CordSrtx + 10)
					End While
					' Line breaks and tabs become spaces so the text can be tokenised on spaces
					' alone.
					IniStr = IniStr.Replace(vbCrLf, " ").Replace(vbCr, " ").Replace(vbTab, " ")

					' JSON punctuation and structural keywords are blanked out; FEATURECOLLECTION
					' and FEATURES come before FEATURE so the longer words are removed before
					' their prefix would split them.
					Dim JsnStr As New List(Of String) From {
					"{", "}", "[", "]", ",", ":", Chr(34),
					"COORDINATES", "FEATURECOLLECTION", "FEATURES", "FEATURE", "GEOMETRY", "PROPERTIES", "TYPE"
					}
					For Each Str As String In JsnStr
						IniStr = IniStr.Replace(Str, "  ")
					Next
					' Spaces around ¦ are removed so each property stays one token, and " ~"
					' restores the comma inside coordinate pairs.
					IniStr = StripDouble(IniStr).Trim.Replace(" ¦ ", "¦").Replace(" ~", ",")

					Dim GjsnStr As New List(Of String)(IniStr.Split(" "c))
					' The END sentinel has neither ¦ nor a comma, so the property and coordinate
					' loops below stop on it instead of running past the list.
					GjsnStr.Add("END")

					EchoString(ActEdt, "DS> Evaluating File Content ... Done.", True)
					GenSystem.DoEvents()

					Dim n As Int32 = 0
					While n < GjsnStr.Count - 1
						' After blanking, a geometry type name such as POINT is a token of its own
						' and the coordinate and property tokens follow it.
						If GjsnStr(n) = "POINT" Then
							n += 1
							Dim CordStr As New List(Of String)(GjsnStr(n).Split(","c))
							' GeoJSON stores longitude first, so item 0 goes to X and item 1 to Y
							' before conversion to drawing coordinates.
							Dim Point3D As Point3d = Project.FromLatLon(New Point3d(CDbl(CordStr.Item(0)), CDbl(CordStr.Item(1)), 0.0), -1)
							n += 1
							Dim XtdDat As New Dictionary(Of String, String)
							' Each following key¦value token becomes one extended-data entry until
							' a token without ¦ is met.
							While GjsnStr(n).Contains("¦"c)
								Dim Propty As List(Of String) = New List(Of String)(GjsnStr(n).Split("¦"c))
								XtdDat.Add(Propty.Item(0), Propty.Item(1))
								n += 1
							End While
							Dim DbPnt As New DBPoint(Point3D)
							DbPnt.SetDatabaseDefaults()
							DbPnt.LayerId = _CurLay
							DbPnt.ColorIndex = 256
							If XtdDat.Count > 0 Then
								SupExtEntity.SetExtended(DbPnt, XtdDat, "DSMW_XDATA")
							End If
							_EntLst.Add(DbPnt)

						ElseIf GjsnStr(n) = "POLYGON" Or GjsnStr(n) = "LINESTRING" Then
							n += 1
							Dim CordStr As New List(Of Point3d)
							While GjsnStr(n).Contains("¦"c) = False AndAlso GjsnStr(n).Contains(","c)
								Dim CordList As List(Of String) = New List(Of String)(GjsnStr(n).Split(","c))
								CordStr.Add(New Point3d(CDbl(CordList.Item(0)), CDbl(CordList.Item(1)), 0.0))
								n += 1
							End While
							Dim XtdDat As New Dictionary(Of String, String)
							While GjsnStr(n).Contains("¦"c)
								Dim Propty As List(Of String) = New List(Of String)(GjsnStr(n).Split("¦"c))
								XtdDat.Add(Propty.Item(0), Propty.Item(1))
								n += 1
							End While
							Dim GjsnGeom As Entity = Project.FromLatLon(CordStr, -1).ToPolyline
							GjsnGeom.LayerId = _CurLay
							GjsnGeom.ColorIndex = 256
							If XtdDat.Count > 0 Then
								SupExtEntity.SetExtended(GjsnGeom, XtdDat, "DSMW_XDATA")
							End If
							_EntLst.Add(GjsnGeom)
						Else
							n += 1
						End If

					End While

					_ValMap = True

				Else
					EchoString(ActEdt, "Drawing System Not Set, File Not Created !!!", True)
					_ValMap = False
				End If


			'####################################################################################

			Case ".GML" ' GML File Format

				Dim _XmlDoc As New Xml.XmlDocument()
				' The GML document is read as UTF-8 through a StreamReader.
				Using Reader As StreamReader = New StreamReader(FilNam, System.Text.Encoding.GetEncoding("UTF-8"))
					_XmlDoc.Load(Reader)
				End Using
				_XmlDoc.Normalize()
				Dim Nods As Xml.XmlElement = _XmlDoc.DocumentElement
				Dim _NmsMgr As Xml.XmlNamespaceManager = New Xml.XmlNamespaceManager(_XmlDoc.NameTable)
				' The gml prefix is bound to whatever namespace the root element uses.
				_NmsMgr.AddNamespace("gml", _XmlDoc.DocumentElement.NamespaceURI)

				' Polygons, line strings and points go to three layers named after the file, e.g.
				' roads_Polygons, roads_LineStrings and roads_Points.
				Dim PgnLid As ObjectId = LayerAdd(ActDbs, LayNam + "_Polygons")
				Dim LinLid As ObjectId = LayerAdd(ActDbs, LayNam + "_LineStrings")
				Dim PntLid As ObjectId = LayerAdd(ActDbs, LayNam + "_Points")

				' _XmlDic is a case-insensitive dictionary that BuildXmlList fills for each
				' feature before it is copied to extended data.
				_XmlDic = New Dictionary(Of String, String)(System.StringComparer.OrdinalIgnoreCase)
				_XmlExc = New List(Of String) From {
					"xmlns:gml", "xmlns:xsi"
				}

				Dim _NamArr As New List(Of String) From {
					"gml:exterior", "gml:interior", "gml:outerboundaryis", "gml:innerboundaryis"
				}
				' GetElementsByTagName compares the qualified name, so only elements written with
				' the gml prefix are found.
				Dim _PolyXml As Xml.XmlNodeList = _XmlDoc.GetElementsByTagName("gml:Polygon")
				For Each Node As Xml.XmlNode In _PolyXml
					For Each Elm As Xml.XmlNode In Node
						' Child names are lower-cased before lookup, so exterior, interior,
						' outerBoundaryIs and innerBoundaryIs all match; each ring becomes its own
						' closed polyline, holes included.
						If _NamArr.Contains(Elm.Name.ToLower) Then
							For Each Rng As Xml.XmlNode In Elm
								If Rng.Name = "gml:LinearRing" Then
									Dim Geom3d As List(Of Point3d) = Coordinates(Rng)
									If Geom3d.Count > 1 Then
										Geom3d = Closed(Geom3d, False, 0.00000001)
										Dim Plline As New Polyline(Geom3d.Count)
										Plline.SetDatabaseDefaults()
										For i As Int32 = 0 To Geom3d.Count - 1
											Plline.AddVertexAt(i, SupExtPoint3d.To2D(Geom3d(i)), 0, 0, 0)
										Next
										Plline.Elevation = Geom3d(0).Z
										Plline.LayerId = PgnLid
										Plline.ColorIndex = 256
										' Closed is set on the polyline rather than repeating the
										' first vertex at the end.
										Plline.Closed = True
										If _ExtDat Then
											_XmlDic.Clear()
											' Attributes are collected from the grandparent of the
											' geometry element, and _XmlDic is cleared first so
											' values from the previous feature do not carry over.
											BuildXmlList(Node.ParentNode.ParentNode)
											SupExtEntity.SetExtended(Plline, _XmlDic, "DSMW_XDATA")
										End If
										_EntLst.Add(Plline)
									End If
								End If
							Next
						End If
					Next
				Next

				Dim _LineXml As Xml.XmlNodeList = _XmlDoc.GetElementsByTagName("gml:LineString")
				For Each Node As Xml.XmlNode In _LineXml
					For Each Elm As Xml.XmlNode In Node
						Dim Geom3d As List(Of Point3d) = Coordinates(Node)
						If Geom3d.Count > 1 Then
							Dim Plline As New Polyline(Geom3d.Count)
							Plline.SetDatabaseDefaults()
							For i As Int32 = 0 To Geom3d.Count - 1
								Plline.AddVertexAt(i, SupExtPoint3d.To2D(Geom3d(i)), 0, 0, 0)
							Next
							Plline.Elevation = Geom3d(0).Z
							Plline.LayerId = LinLid
							Plline.ColorIndex = 256
							If _ExtDat Then
								_XmlDic.Clear()
								BuildXmlList(Node.ParentNode.ParentNode)
								SupExtEntity.SetExtended(Plline, _XmlDic, "DSMW_XDATA")
							End If
							_EntLst.Add(Plline)
						End If
					Next
				Next

				Dim _PtIdtXml As Xml.XmlNodeList = _XmlDoc.GetElementsByTagName("gml:Point")
				For Each Node As Xml.XmlNode In _PtIdtXml
					Dim Geom3d As List(Of Point3d) = Coordinates(Node)
					' A point takes the first coordinate returned by Coordinates.
					Dim DbPnt As New DBPoint(Geom3d(0))
					DbPnt.SetDatabaseDefaults()
					DbPnt.LayerId = PntLid
					DbPnt.ColorIndex = 256
					If _ExtDat Then
						_XmlDic.Clear()
						BuildXmlList(Node.ParentNode.ParentNode)
						SupExtEntity.SetExtended(DbPnt, _XmlDic, "DSMW_XDATA")
					End If
					_EntLst.Add(DbPnt)
				Next
				_ValMap = True

			'####################################################################################

			Case ".GZ"

				Dim GzTmp As String = ""
				If Path.GetExtension(FilNam).ToUpper = ".GZ" Then
					EchoString(ActEdt, "DS> [" + LayNam + "] Decompressing ... ", False)
					' The .gz archive is decompressed into a temporary file, which is deleted once
					' extraction is done.
					GzTmp = Path.GetTempFileName
					Using GzFil As FileStream = New System.IO.FileStream(FilNam, FileMode.Open)
						Using ExtFil As FileStream = File.Create(GzTmp)
							Using XtrPak As Compression.GZipStream = New System.IO.Compression.GZipStream(GzFil, Compression.CompressionMode.Decompress)
								' A VB array declared with upper bound 16384 holds 16385 bytes;
								' Read returns 0 only at the end of the compressed stream, which
								' ends the copy loop.
								Dim ChnkBffr(16384) As Byte
								Dim CpbyCnt As Int32 = XtrPak.Read(ChnkBffr, 0, ChnkBffr.Length)
								While CpbyCnt <> 0
									ExtFil.Write(ChnkBffr, 0, CpbyCnt)
									CpbyCnt = XtrPak.Read(ChnkBffr, 0, ChnkBffr.Length)
								End While
							End Using
						End Using
					End Using
				Else
					GzTmp = FilNam
				End If

				EchoString(ActEdt, "DS> [" + LayNam + "] Decompressing, Opening ... ", False)
				Dim _XmlDoc As New Xml.XmlDocument()
				_XmlDoc.Load(GzTmp)
				_XmlDoc.Normalize()

				Dim Nods As Xml.XmlElement = _XmlDoc.DocumentElement
				Dim _NmsMgr As Xml.XmlNamespaceManager = New Xml.XmlNamespaceManager(_XmlDoc.NameTable)
				' Both the osgb and gml prefixes are bound to the root element's namespace.
				_NmsMgr.AddNamespace("osgb", _XmlDoc.DocumentElement.NamespaceURI)
				_NmsMgr.AddNamespace("gml", _XmlDoc.DocumentElement.NamespaceURI)

				EchoString(ActEdt, "DS> [" + LayNam + "] Decompressing, Opening, Extracting ...", False)
				Dim MbrLst As New List(Of String) From {
					"addressPointMember", "boundaryMember",
					"cartographicMember", "networkMember",
					"roadInformationMember", "topographicMember"
					}
				' Only the root element's direct children are examined, each a member element of
				' the feature collection.
				For Each Node As Xml.XmlNode In Nods
					If Node.LocalName = "cartographicMember" Then
						' The member's first child element decides whether it holds a symbol,
						' skipped, or a text label.
						Dim Name1 As String = CType(Node.FirstChild, Xml.XmlElement).LocalName
						If Name1 = "CartographicSymbol" Then
							' not processing
						ElseIf Name1 = "CartographicText" Then
							' osgb:AlphaNumericText
							Dim MulTxt As New MText
							MulTxt.Attachment = AttachmentPoint.BottomLeft
							' Label values are cut out of InnerXml by their literal tags, so the
							' tags must appear with exactly these prefixes.
							MulTxt.Location = Str2P3D(Extract(Node.InnerXml, "<gml:coordinates>", "</gml:coordinates>"), "XYZ")
							MulTxt.Height = CDbl(Extract(Node.InnerXml, "<osgb:height>", "</osgb:height>"))
							' The orientation value is divided by 10 before being used as the text
							' rotation.
							MulTxt.Rotation = CDbl(Extract(Node.InnerXml, "<osgb:orientation>", "</osgb:orientation>")) / 10.0
							MulTxt.Contents = Extract(Node.InnerXml, "<osgb:textString>", "</osgb:textString>")
							' InnerXml returns escaped markup, so &amp; is turned back into & for
							' the text contents.
							MulTxt.Contents = MulTxt.Contents.Replace("&amp;", "&")
							MulTxt.LayerId = _CurLay
							MulTxt.ColorIndex = 256
							_EntLst.Add(MulTxt)
						End If
					ElseIf MbrLst.Contains(Node.LocalName) Then
						Dim CrdArr As List(Of String) = ExtractList(Node.InnerXml, "<gml:coordinates>", "</gml:coordinates>")
						For Each CrdStr As String In CrdArr
							CrdStr = CrdStr.Trim
							If CrdStr.Length > 0 Then
								' A coordinate string with no space is a single X,Y pair and
								' becomes a point; a string with spaces holds several pairs and
								' becomes a polyline.
								If Not CrdStr.Contains(" "c) Then
									If CrdStr.Contains(","c) Then ' 380680,610680
										Dim XY As List(Of String) = New List(Of String)(CrdStr.Split(","c))
										Dim Ptxy As New Point3d(CDbl(XY(0)), CDbl(XY(1)), 0.0)
										Dim DbPnt As New DBPoint(Ptxy)
										DbPnt.SetDatabaseDefaults()
										DbPnt.LayerId = _CurLay
										DbPnt.ColorIndex = 256
										_EntLst.Add(DbPnt)
									End If
								ElseIf CrdStr.Contains(" "c) Then ' 379020,606050 380680,606050 380680,610680 379020,610680 379020,606050 
									Dim XYZ As List(Of Point3d) = PntParseStr(CrdStr, "X,Y,Z")
									If XYZ.Count > 1 Then
										Dim Plline As New Polyline(XYZ.Count)
										Plline.SetDatabaseDefaults()
										For i As Int32 = 0 To XYZ.Count - 1
											Plline.AddVertexAt(i, New Point2d(XYZ(i).X, XYZ(i).Y), 0, 0, 0)
										Next
										Plline.Elevation = XYZ(0).Z
										Plline.LayerId = _CurLay
										Plline.ColorIndex = 256
										_EntLst.Add(Plline)
									End If
								End If
							End If
						Next
					End If
				Next

				Dim _GmlPnts As Dictionary(Of String, List(Of Point3d))
				Dim _XmlPram As Dictionary(Of String, Dictionary(Of String, String))
				Dim _CmlNmbr As List(Of String)

				' A CityModel document is also read for building geometry, besides the member pass
				' above.
				If _XmlDoc.DocumentElement.LocalName = "CityModel" Then

					_GmlPnts = New Dictionary(Of String, List(Of Point3d))
					_XmlPram = New Dictionary(Of String, Dictionary(Of String, String))
					_CmlNmbr = New List(Of String) From {
						"BackgroundId", "EnableStereo"
					}

					' Each posList is one face of a building; faces are drawn individually and
					' their points are gathered per building for a centroid marker.
					Dim _GmlIDsX As Xml.XmlNodeList = _XmlDoc.GetElementsByTagName("gml:posList")
					If _GmlIDsX.Count > 0 Then
						For Each GmlNod As Xml.XmlNode In _GmlIDsX ' each face

							Dim _BldIDic As New Dictionary(Of String, String)

							' Walks up from the face to its enclosing bldg:Building element, whose
							' gml:id keys both the attribute and point dictionaries.
							Dim ChlNod As Xml.XmlNode = GmlNod.ParentNode
							While ChlNod.Name <> "bldg:Building"
								ChlNod = ChlNod.ParentNode
							End While

							Dim ChlNodAttr As String = ChlNod.Attributes.GetNamedItem("gml:id").Value
							If _XmlPram.ContainsKey(ChlNodAttr) Then
								_BldIDic = _XmlPram(ChlNodAttr)
							Else
								_XmlPram.Add(ChlNodAttr, _BldIDic)
							End If
							For Each BldSub As Xml.XmlNode In ChlNod
								Dim Name1 As String = ""
								Dim Valu1 As String = ""
								' A generic string attribute is named by its name attribute, and
								' any other child element by its tag; the first value found for a
								' name is kept, and values longer than 32 characters are skipped.
								If BldSub.Name = "gen:stringAttribute" Then
									Name1 = BldSub.Attributes.GetNamedItem("name").Value
								Else
									Name1 = BldSub.Name
								End If
								Valu1 = BldSub.InnerText
								If Not _BldIDic.ContainsKey(Name1) AndAlso Valu1.Length <= 32 Then
									_BldIDic.Add(Name1, Valu1)
								End If
							Next
							_XmlPram(ChlNodAttr) = _BldIDic

							' The posList text is read as X Y Z triples; 15 numbers give PntSpcr
							' 0, 3, 6, 9, 12 and so five points.
							Dim _GmlCrds As List(Of String) = New List(Of String)(GmlNod.InnerText.Split(" "c))
							Dim _PntLst As New List(Of Point3d)
							Dim PntSpcr As Int32 = 0
							While PntSpcr < _GmlCrds.Count - 1
								Dim Xx As Double = ToDouble(_GmlCrds(PntSpcr + 0))
								Dim Yy As Double = ToDouble(_GmlCrds(PntSpcr + 1))
								Dim Zz As Double = ToDouble(_GmlCrds(PntSpcr + 2))
								_PntLst.Add(New Point3d(Xx, Yy, Zz))
								PntSpcr += 3
							End While
							' A five-point ring becomes a 3D face from its first four points;
							' other rings become a 2D polyline when IsFlat accepts them, or a 3D
							' polyline.
							If _PntLst.Count = 5 Then
								Dim Gface As New Face()
								Gface.SetDatabaseDefaults()
								Gface.LayerId = _CurLay
								Gface.ColorIndex = 256
								For j As Int32 = 0 To 3
									Gface.SetVertexAt(j, _PntLst(j))
								Next
								_EntLst.Add(Gface)
							ElseIf SupExtPoint3d.IsFlat(_PntLst, -1) Then
								Dim Plline As New Polyline(_PntLst.Count)
								Plline.SetDatabaseDefaults()
								For i As Int32 = 0 To _PntLst.Count - 1
									Plline.AddVertexAt(i, SupExtPoint3d.To2D(_PntLst(i)), 0, 0, 0)
								Next
								Plline.Elevation = _PntLst(0).Z
								Plline.LayerId = _CurLay
								Plline.ColorIndex = 256
								_EntLst.Add(Plline)
							Else
								Dim Gline As New Polyline3d(Poly3dType.SimplePoly, SupExtPntCollection.ToCollection(_PntLst), False) ' gml:posList
								Gline.SetDatabaseDefaults()
								Gline.LayerId = _CurLay
								Gline.ColorIndex = 256
								_EntLst.Add(Gline)
							End If

							' Points of all faces of one building are pooled under its gml:id for
							' the centroid below.
							If _GmlPnts.ContainsKey(ChlNodAttr) Then
								_GmlPnts(ChlNodAttr).AddRange(_PntLst.ToArray)
							Else
								_GmlPnts.Add(ChlNodAttr, _PntLst)
							End If

						Next
					End If

					If _XmlPram.Count > 0 Then
						For Each KvpXmlPram As KeyValuePair(Of String, Dictionary(Of String, String)) In _XmlPram
							If _GmlPnts.ContainsKey(KvpXmlPram.Key) Then
								' One point per building is placed at the AlwaysInside centroid of
								' its pooled points, carrying the building's attributes, with
								' colour index 1 instead of ByLayer.
								Dim XYZ As Point3d = SupExtPoint3d.Centroid(_GmlPnts(KvpXmlPram.Key), CentroidMethod.AlwaysInside)
								Dim DbPnt As New DBPoint(XYZ)
								DbPnt.SetDatabaseDefaults()
								DbPnt.LayerId = _CurLay
								DbPnt.ColorIndex = 1
								SupExtEntity.SetExtended(DbPnt, KvpXmlPram.Value, "DSMW_XDATA")
								_EntLst.Add(DbPnt)
							End If
						Next
					End If

				End If

				EchoString(ActEdt, "DS> [" + LayNam + "] Decompressing, Opening, Extracting, Done.", True)
				' Only a temporary file created by decompression is deleted.
				If Path.GetExtension(FilNam).ToUpper = ".GZ" Then
					File.Delete(GzTmp)
				End If
				_ValMap = True

			'####################################################################################

			Case ".GPX"

				Dim SexFil As New Xml.XmlDocument()
				SexFil.Load(FilNam)
				SexFil.Normalize()
				Dim Nods As Xml.XmlElement = SexFil.DocumentElement
				Dim _NmsMgr As Xml.XmlNamespaceManager = New Xml.XmlNamespaceManager(SexFil.NameTable)
				' The gpx prefix is bound to the root namespace so the XPath queries below match
				' namespaced GPX elements.
				_NmsMgr.AddNamespace("gpx", SexFil.DocumentElement.NamespaceURI)

				' Routes come first: each rte with more than one rtept becomes one 2D polyline.
				Dim _TrkPnts As Xml.XmlNodeList = Nods.SelectNodes(".//gpx:rte", _NmsMgr)
				For Each Node As Xml.XmlNode In _TrkPnts
					Dim PntLst As New List(Of Point3d)
					Dim PntXml As Xml.XmlNodeList = Node.SelectNodes(".//gpx:rtept", _NmsMgr)
					For Each Sub_Nd As Xml.XmlNode In PntXml
						' GPX gives latitude and longitude as attributes; longitude goes to X and
						' latitude to Y, with no projection.
						Dim Y As Double = CDbl(Sub_Nd.Attributes.GetNamedItem("lat").Value)
						Dim X As Double = CDbl(Sub_Nd.Attributes.GetNamedItem("lon").Value)
						Dim Z As Double = 0.0
						If Sub_Nd.ChildNodes.Count > 0 Then
							For Each Sub_Nd1 As Xml.XmlNode In Sub_Nd.ChildNodes
								' Elevation is read from an ele child with Val, which gives 0 for
								' missing or unreadable text.
								If Sub_Nd1.Name = "ele" Then Z = Val(Sub_Nd1.InnerText)
							Next
						End If
						PntLst.Add(New Point3d(X, Y, Z))
					Next
					If PntLst.Count > 1 Then
						Dim Plline As New Polyline(PntLst.Count)
						Plline.SetDatabaseDefaults()
						For i As Int32 = 0 To PntLst.Count - 1
							Plline.AddVertexAt(i, New Point2d(PntLst(i).X, PntLst(i).Y), 0, 0, 0)
						Next
						' The polyline's single elevation comes from the first point.
						Plline.Elevation = PntLst(0).Z
						Plline.LayerId = _CurLay
						Plline.ColorIndex = 256
						Dim ChldNods As Xml.XmlNodeList = Node.ChildNodes
						If ChldNods.Count > 0 Then
							Dim XDataAry As New Dictionary(Of String, String)
							For Each ChldNod As Xml.XmlNode In ChldNods
								' Route child elements with text under 256 characters become
								' attributes, the first occurrence of each name winning.
								If ChldNod.InnerText.Length < 256 AndAlso XDataAry.ContainsKey(ChldNod.Name) = False Then XDataAry.Add(ChldNod.Name, ChldNod.InnerText)
							Next
							SupExtEntity.SetExtended(Plline, XDataAry, "DSMW_XDATA")
						End If
						_EntLst.Add(Plline)
						PntLst.Clear()
					End If
				Next

				' Tracks next: every trkseg of a trk becomes its own polyline, and every child of
				' the segment must carry lat and lon attributes.
				_TrkPnts = Nods.SelectNodes(".//gpx:trk", _NmsMgr)
				For Each Node As Xml.XmlNode In _TrkPnts
					Dim SegX As Xml.XmlNodeList = Node.SelectNodes(".//gpx:trkseg", _NmsMgr)
					For Each Node_SegX As Xml.XmlNode In SegX
						Dim PntLst As New List(Of Point3d)
						For Each Sub_NdX As Xml.XmlNode In Node_SegX
							Dim Y As Double = CDbl(Sub_NdX.Attributes.GetNamedItem("lat").Value)
							Dim X As Double = CDbl(Sub_NdX.Attributes.GetNamedItem("lon").Value)
							Dim Z As Double = 0.0
							For Each Sub_NdY As Xml.XmlNode In Sub_NdX.ChildNodes
								Dim TagName As String = Sub_NdY.LocalName.ToUpper
								If TagName = "ELE" Then Z = Val(Sub_NdY.InnerText)
							Next
							PntLst.Add(New Point3d(X, Y, Z))
						Next
						If PntLst.Count > 1 Then
							' A segment that IsFlat accepts becomes a 2D polyline without
							' attributes; otherwise a 3D polyline keeps each Z and receives the
							' track's child elements as attributes.
							If SupExtPoint3d.IsFlat(PntLst, -1) Then
								Dim Plline As New Polyline(PntLst.Count)
								Plline.SetDatabaseDefaults()
								For i As Int32 = 0 To PntLst.Count - 1
									Plline.AddVertexAt(i, New Point2d(PntLst(i).X, PntLst(i).Y), 0, 0, 0)
								Next
								Plline.Elevation = PntLst(0).Z
								Plline.LayerId = _CurLay
								Plline.ColorIndex = 256
								_EntLst.Add(Plline)
							Else
								Dim Plline As New Polyline3d(Poly3dType.SimplePoly, SupExtPntCollection.ToCollection(PntLst), False)
								Plline.SetDatabaseDefaults()
								Plline.LayerId = _CurLay
								Plline.ColorIndex = 256
								Dim ChldNods As Xml.XmlNodeList = Node.ChildNodes
								If ChldNods.Count > 0 Then
									Dim XDataAry As New Dictionary(Of String, String)
									For Each ChldNod As Xml.XmlNode In ChldNods
										If ChldNod.InnerText.Length < 256 AndAlso XDataAry.ContainsKey(ChldNod.Name) = False Then XDataAry.Add(ChldNod.Name, ChldNod.InnerText)
									Next
									SupExtEntity.SetExtended(Plline, XDataAry, "DSMW_XDATA")
								End If
								_EntLst.Add(Plline)
							End If
							PntLst.Clear()
						End If
					Next
				Next

				Dim _WayPnts As Xml.XmlNodeList = Nods.SelectNodes(".//gpx:wpt", _NmsMgr)
				For Each Node As Xml.XmlNode In _WayPnts
					Dim Y As Double = ToDouble(Node.Attributes.GetNamedItem("lat").Value)
					Dim X As Double = ToDouble(Node.Attributes.GetNamedItem("lon").Value)
					Dim Z As Double = 0.0
					For Each SubNode As Xml.XmlNode In Node.ChildNodes
						Dim TagName As String = SubNode.LocalName.ToUpper
						If TagName = "ELE" Then Z = Val(SubNode.InnerText)
					Next
					Dim Point3D As New Point3d(X, Y, Z)
					Dim DbPnt As New DBPoint(Point3D)
					DbPnt.SetDatabaseDefaults()
					DbPnt.LayerId = _CurLay
					DbPnt.ColorIndex = 256
					Dim ChldNods As Xml.XmlNodeList = Node.ChildNodes
					If ChldNods.Count > 0 Then
						' Waypoint attributes start with FILE set to the file name, and the ele
						' child is left out because it is already the point's Z.
						Dim XDataAry As New Dictionary(Of String, String) From {
							{"FILE", LayNam}
							}
						For Each ChldNod As Xml.XmlNode In ChldNods
							If Not ChldNod.LocalName.ToUpper.Equals("ELE") Then
								If ChldNod.InnerText.Length < 256 AndAlso XDataAry.ContainsKey(ChldNod.Name) = False Then XDataAry.Add(ChldNod.Name, ChldNod.InnerText)
							End If
						Next
						SupExtEntity.SetExtended(DbPnt, XDataAry, "DSMW_XDATA")
					End If
					_EntLst.Add(DbPnt)
				Next
				_ValMap = True

			'####################################################################################

			Case ".KML", ".KMZ"

				Dim IniStr As String = FilNam
				Dim Tmpfif As String = ""
				' A KMZ is unzipped into a new GUID-named folder under the temp path, which is
				' deleted at the end of the branch.
				If System.IO.Path.GetExtension(FilNam).ToUpper = ".KMZ" Then
					Dim TmpDir As String = IO.Path.GetTempPath
					Dim GuidDir As Guid = Guid.NewGuid
					Tmpfif = System.IO.Path.Combine(TmpDir, GuidDir.ToString.ToUpper)
					System.IO.Directory.CreateDirectory(Tmpfif)
					DecompressZip(FilNam, Tmpfif)
					' doc.kml is preferred; failing that, the folder is used only when it holds
					' exactly one .kml file.
					IniStr = Tmpfif + "\doc.kml"
					If File.Exists(IniStr) = False Then
						Dim AllFils As String() = Directory.GetFiles(Tmpfif, "*.kml")
						If AllFils.Length = 1 Then
							IniStr = AllFils(0)
						End If
					End If
				End If

				Dim _XmlDoc As New Xml.XmlDocument
				_XmlDoc.Load(IniStr)
				_XmlDoc.Normalize()
				Dim Nods As Xml.XmlElement = _XmlDoc.DocumentElement
				Dim _NmsMgr As Xml.XmlNamespaceManager = New Xml.XmlNamespaceManager(_XmlDoc.NameTable)
				_NmsMgr.AddNamespace("kml", _XmlDoc.DocumentElement.NamespaceURI)

				Dim _llaStr As String = String.Empty
				' The drawing system's UniVal is passed to KmlPolyStyle when styles are applied.
				Dim GeoRef As Integer = Project.SystemDetails("").UniVal

				Dim _GrndXml As Xml.XmlNodeList = Nods.GetElementsByTagName("GroundOverlay")
				Dim _PlacXml As Xml.XmlNodeList = Nods.GetElementsByTagName("Placemark")

				For Each Node As Xml.XmlNode In _GrndXml
					Dim HrefStr As String = ""
					Dim DescStr As String = ""
					Dim NorthSt As String = ""
					Dim SouthSt As String = ""
					Dim EastSet As String = ""
					Dim WestSet As String = ""
					Dim Rotation As Double
					Dim Altitude As Double ' distance above the earth's surface (in meters) either below or above sea level

					' Ground overlay children are matched by upper-cased local name, so tag case
					' and prefix do not matter.
					For Each ChilNode As Xml.XmlNode In Node.ChildNodes
						Dim TagName As String = ChilNode.LocalName.ToUpper
						Select Case TagName
							Case "ALTITUDE"
								Altitude = CDbl(ChilNode.InnerText)
								Altitude = CDbl(ChilNode.InnerText)
							Case "DESCRIPTION"
								DescStr = ChilNode.InnerText
							Case "ICON"
								HrefStr = ChilNode.Item("href").InnerText
							Case "LATLONBOX"
								NorthSt = ChilNode.Item("north").InnerText
								SouthSt = ChilNode.Item("south").InnerText
								EastSet = ChilNode.Item("east").InnerText
								WestSet = ChilNode.Item("west").InnerText
						End Select
					Next

					If GenStrings.IsValid(HrefStr) Then

						If Path.GetExtension(FilNam).ToUpper = ".KMZ" Then
							' The image path from the KMZ is resolved to a full path and accepted
							' only when it lies inside the extraction folder; the trailing
							' backslash on KmzDir stops a sibling folder whose name merely begins
							' the same from matching.
							Dim KmzStr As String = Path.GetFullPath(Tmpfif + "\" + HrefStr.Replace("/", "\"))
							Dim KmzDir As String = Path.GetFullPath(Tmpfif).TrimEnd("\"c) + "\"
							If KmzStr.StartsWith(KmzDir, StringComparison.OrdinalIgnoreCase) Then
								' The image is copied next to the drawing and an existing file of
								' the same name is left as it is, since the temporary folder is
								' deleted afterwards.
								Dim PngStr As String = DwgPath(ActEdt) + Path.GetFileName(KmzStr)
								If File.Exists(PngStr) = False Then
									File.Copy(KmzStr, PngStr, False)
								End If
								HrefStr = PngStr
							Else
								HrefStr = String.Empty
							End If
						Else
							' For a plain KML, an href with no folder is taken relative to the KML
							' file's folder.
							If GenStrings.IsValid(System.IO.Path.GetDirectoryName(HrefStr)) = False Then
								HrefStr = System.IO.Path.GetDirectoryName(FilNam) + "\" + HrefStr
							End If
						End If

						If IO.File.Exists(HrefStr) Then
							Dim Rimdef As RasterImageDef = ImageLoad(ActDbs, HrefStr)
							If Rimdef IsNot Nothing Then
								Dim RimPnt As New RasterImage
								RimPnt.SetDatabaseDefaults()
								RimPnt.ImageDefId = Rimdef.ObjectId
								' Width and height of the image come from the east-west and
								' north-south spans of the LatLonBox, in degrees.
								Dim PixWid As Double = Math.Abs(ToDouble(EastSet) - ToDouble(WestSet))
								Dim PixHgt As Double = Math.Abs(ToDouble(NorthSt) - ToDouble(SouthSt))
								Dim DirStr As Vector3d
								Dim RelStr As Vector3d
								' Rotation keeps its default 0 in this method, so the orientation
								' receives axis-aligned vectors spanning the box from its
								' west-south corner.
								If Rotation = 0 Then
									DirStr = New Vector3d(PixWid, 0.0, 0.0)
									RelStr = New Vector3d(0.0, PixHgt, 0.0)
								End If
								RimPnt.Orientation = New CoordinateSystem3d(New Point3d(CDbl(WestSet), CDbl(SouthSt), 0.0), DirStr, RelStr)
								If _ExtDat Then
									' The raw box bounds and altitude are stored with the image,
									' with TRANSFORM set to NO.
									Dim ImgDic As New Dictionary(Of String, String) From {
									   {"ALTITUDE", Altitude.ToString("F4")},
									   {"DESCRIPTION", DescStr},
									   {"LATMIN", SouthSt},
									   {"LONMIN", WestSet},
									   {"LATMAX", NorthSt},
									   {"LONMAX", EastSet},
									   {"TRANSFORM", "NO"}
								   }
									SupExtEntity.SetExtended(RimPnt, ImgDic, "DSMW_XDATA")
								End If
								RimPnt.ImageTransparency = True
								_EntLst.Add(RimPnt)
							End If
						Else
							EchoString(ActEdt, "DS> Image [" + HrefStr + "] Not Found !!!", True)
						End If

					End If
				Next

				' Retrieve external style references used in placemark elements
				Dim _StyleColection As New Dictionary(Of String, Xml.XmlNode)
				' Styles are indexed by upper-cased id so placemark styleUrl references can be
				' looked up case-insensitively.
				Dim _StyleTagNames As Xml.XmlNodeList = Nods.GetElementsByTagName("Style")
				For Each _StyChildNd As Xml.XmlNode In _StyleTagNames
					If _StyChildNd.Attributes.Count > 0 Then
						_StyleColection.Add(_StyChildNd.Attributes("id").Value.ToUpper, _StyChildNd)
					End If
				Next

				ProgressInit(ActEdt, "Processing:", _PlacXml.Count)

				For Each PlacId As Xml.XmlNode In _PlacXml

					Dim KmlGeom As Entity = Nothing

					Dim PlacNam As String = ""

					' Double.MinValue is what KmlPolyline receives when no ELEVATION value was
					' found in the description.
					Dim Epsilon As Double = Double.MinValue
					Dim ParNode As Xml.XmlNode = PlacId.ParentNode

					' Placemark attributes use a case-insensitive dictionary, so keys differing
					' only in case are merged.
					Dim XDataAry As New Dictionary(Of String, String)(System.StringComparer.OrdinalIgnoreCase)

					' Children are handled in document order, so the elevation, style reference
					' and attributes a geometry receives are only those read from children that
					' come before it.
					For Each PlacChldNd As Xml.XmlNode In PlacId.ChildNodes

						Dim TagName As String = PlacChldNd.LocalName.ToUpper

						Select Case TagName

							Case "NAME"
								XDataAry.Add("Name", PlacChldNd.InnerText)

							Case "DESCRIPTION"
								Dim DescStr As String = PlacChldNd.InnerText
								If DescStr.ToLower.Contains("</table>") Then
									' An HTML table in the description is read by KmlTable as
									' key|value lines; only two-part lines are used, colons are
									' removed from the key, and the first value for a key is kept.
									For Each KmlLin As String In KmlTable(DescStr)
										Dim LinArr As List(Of String) = New List(Of String)(KmlLin.Split("|"c))
										If LinArr.Count = 2 Then
											Dim Action As String = LinArr(0).Replace(":", "")
											Dim DatStr As String = LinArr(1)
											If XDataAry.ContainsKey(Action) = False Then
												XDataAry.Add(Action, DatStr)
											End If
											If Action.ToUpper = "ELEVATION" Then
												' An ELEVATION entry sets Epsilon, which is passed
												' to KmlPolyline for the placemark's line or
												' polygon.
												Epsilon = ToDouble(DatStr)
											End If
										End If
									Next
								End If

							Case "EXTENDEDDATA"
								If _ExtDat Then
									' Data elements take their name from the first attribute and
									' their value from the first child, and a later value replaces
									' an earlier one; SchemaData entries use each attribute value
									' as the key.
									For Each Elnd1 As Xml.XmlNode In PlacChldNd
										If Elnd1.Name.ToUpper = "DATA" Then
											Dim Name1 As String = Elnd1.Attributes(0).Value
											Dim Valu1 As String = Elnd1.FirstChild.InnerText
											If XDataAry.ContainsKey(Name1) = False Then
												XDataAry.Add(Name1, Valu1)
											Else
												XDataAry(Name1) = Valu1
											End If
										ElseIf Elnd1.Name.ToUpper = "SCHEMADATA" Then ' Comprehensive Boundaryfile
											For Each Elnd2 As Xml.XmlNode In Elnd1
												For Each Elnd3 As Xml.XmlNode In Elnd2.Attributes
													XDataAry.Add(Elnd3.Value, Elnd2.InnerText)
												Next
											Next
										End If
									Next
									SupExtEntity.SetExtended(KmlGeom, XDataAry, "DSMW_XDATA")
								End If

							Case "STYLEURL"
								' The leading # of a styleUrl is removed to get the style id.
								PlacNam = PlacChldNd.InnerText.Replace("#", "")

							Case "MULTIGEOMETRY"
								For Each Elnd1 As Xml.XmlNode In PlacChldNd
									' Inside a MultiGeometry, lines and polygons are assigned to
									' KmlGeom, while each point is added to _EntLst at once.
									Select Case Elnd1.LocalName.ToUpper
										Case "POLYGON", "LINESTRING"
											KmlGeom = KmlPolyline(Elnd1, _CurLay, Epsilon, "")
											If KmlGeom IsNot Nothing Then
												If PlacNam.Length > 0 Then
													If _StyleColection.ContainsKey(PlacNam.ToUpper) Then
														KmlPolyStyle(KmlGeom, _StyleColection(PlacNam.ToUpper), GeoRef)
													End If
												End If
												If _ExtDat Then
													SupExtEntity.SetExtended(KmlGeom, XDataAry, "DSMW_XDATA")
												End If
											End If
										Case "POINT"
											Dim KogPnt As DBPoint = KmlPoint(Elnd1, _CurLay)
											If _ExtDat Then
												SupExtEntity.SetExtended(KogPnt, XDataAry, "DSMW_XDATA")
											End If
											_EntLst.Add(KogPnt)
									End Select
								Next

							Case "POINT"
								KmlGeom = KmlPoint(PlacChldNd, _CurLay)
								If _ExtDat Then
									SupExtEntity.SetExtended(KmlGeom, XDataAry, "DSMW_XDATA")
								End If

							Case "POLYGON", "LINESTRING"
								KmlGeom = KmlPolyline(PlacChldNd, _CurLay, Epsilon, "")
								If KmlGeom IsNot Nothing Then
									If PlacNam.Length > 0 Then
										If _StyleColection.ContainsKey(PlacNam.ToUpper) Then
											KmlPolyStyle(KmlGeom, _StyleColection(PlacNam.ToUpper), GeoRef)
										End If
									End If
									If _ExtDat Then
										SupExtEntity.SetExtended(KmlGeom, XDataAry, "DSMW_XDATA")
									End If
								End If

						End Select

					Next

					' The placemark's line, polygon or point is added once all its children have
					' been read.
					If KmlGeom IsNot Nothing Then _EntLst.Add(KmlGeom)

					ProgressBump(ActEdt)

				Next

				ProgressStop(ActEdt)

				' Tmpfif is non-empty only for a KMZ, so only the extraction folder is deleted.
				If Tmpfif.Length > 0 Then
					Directory.Delete(Tmpfif, True)
				End If

				_ValMap = True

			'####################################################################################

			Case ".KOF"

				Dim RecLn As Int32 = 0
				' StrDt is the key under which survey points are grouped into one line; it starts
				' with the value from DateTimeKey.
				Dim StrDt As String = DateTimeKey(Nothing)
				Dim SurVey As New List(Of SurveyPoint)
				Dim NewPnt As New Dictionary(Of String, Boolean)
				Dim PntStr As New Dictionary(Of String, List(Of Point3d))
				Dim LayNam1 As String = Path.GetFileNameWithoutExtension(FilNam)

				Using RdrStr As New StreamReader(FilNam, System.Text.Encoding.Default)

					While RdrStr.Peek >= 0
						' Underscores become spaces so that codes and values split into separate
						' tokens.
						Dim Kofline As String = StripDouble(RdrStr.ReadLine).Replace("_", " ").Trim
						Dim Splitter As New List(Of String)(Kofline.Split(" "c))
						' The first token is the record type; only 05 and 09 records are read, and
						' all others are ignored.
						Select Case Splitter(0)
							Case "05"
								Dim SurPnt As New SurveyPoint With {.Point = "<Auto>"}
								' With five tokens, north, east and height are tokens 2 to 4 and
								' the point joins the current group; with more, token 2 becomes
								' the new group key and the coordinates move to tokens 3 to 5.
								If Splitter.Count = 5 Then
									SurPnt.Northing = ToDouble(Splitter(2))
									SurPnt.Easting = ToDouble(Splitter(3))
									SurPnt.Elevation = ToDouble(Splitter(4))
									SurPnt.RawDescription = "C:" + StrDt
								ElseIf Splitter.Count > 5 Then
									StrDt = Splitter(2)
									SurPnt.Northing = ToDouble(Splitter(3))
									SurPnt.Easting = ToDouble(Splitter(4))
									SurPnt.Elevation = ToDouble(Splitter(5))
									SurPnt.RawDescription = "C:" + StrDt + " S:" + Splitter(1)
								End If
								SurVey.Add(SurPnt)
								' Points read while StrDt is empty, after a 96 or 99 record, are
								' kept in SurVey but belong to no line.
								If GenStrings.IsValid(StrDt) Then
									Dim Point3d As New Point3d(SurPnt.Easting, SurPnt.Northing, SurPnt.Elevation)
									If PntStr.ContainsKey(StrDt) = False Then
										PntStr.Add(StrDt, New List(Of Point3d) From {Point3d})
									Else
										PntStr(StrDt).Add(Point3d)
									End If
								End If
							Case "09"
								' A 91 record starts a new line named after the file plus a
								' four-digit counter, e.g. Roads0001, Roads0002.
								If Splitter(1) = "91" Then
									RecLn += 1
									StrDt = LayNam1 + RecLn.ToString("0000")
								ElseIf Splitter(1) = "96" Then
									' 96 and 99 records end the current line and add its key to
									' NewPnt, whose Add throws if the same key is closed twice.
									NewPnt.Add(StrDt, True)
									StrDt = ""
								ElseIf Splitter(1) = "99" Then
									NewPnt.Add(StrDt, False)
									StrDt = ""
								End If
						End Select
					End While

					' When the file has no 96 or 99 records, every group is entered in NewPnt.
					If NewPnt.Count = 0 Then
						For Each KvpNam As KeyValuePair(Of String, List(Of Point3d)) In PntStr
							NewPnt.Add(KvpNam.Key, False)
						Next
					End If

					RdrStr.Close()
				End Using

				If PntStr.Count > 0 Then
					For Each KVP As KeyValuePair(Of String, List(Of Point3d)) In PntStr
						' Each group becomes a 2D polyline when IsFlat accepts it, or a 3D
						' polyline; easting is X and northing Y, and no colour is set beyond the
						' database defaults.
						If SupExtPoint3d.IsFlat(KVP.Value, -1) Then
							Dim Plline As New Polyline(KVP.Value.Count)
							Plline.SetDatabaseDefaults()
							For i As Int32 = 0 To KVP.Value.Count - 1
								Plline.AddVertexAt(i, New Point2d(KVP.Value(i).X, KVP.Value(i).Y), 0, 0, 0)
							Next
							Plline.Elevation = KVP.Value(0).Z
							Plline.LayerId = _CurLay
							_EntLst.Add(Plline)
						Else
							Dim Plline As New Polyline3d(Poly3dType.SimplePoly, SupExtPntCollection.ToCollection(KVP.Value), False)
							Plline.SetDatabaseDefaults()
							Plline.LayerId = _CurLay
							_EntLst.Add(Plline)
						End If
					Next
				End If


			'####################################################################################


			Case ".LIN"



			'####################################################################################

			Case ".MIF" ' MapInfo Interchange Format  _MifMid

				Dim LinStr As String = ""
				' Comma is the default delimiter for the matching .mid file unless a DELIMITER
				' line says otherwise.
				Dim Delim As String = ","

				Dim ColLst As New List(Of String) ' column header list
				Using RdrStr As New StreamReader(FilNam)

					While RdrStr.Peek >= 0
						LinStr = RdrStr.ReadLine

						' Blank lines are skipped; every other line is classified by its first
						' word.
						If LinStr Is Nothing OrElse LinStr.Length = 0 Then Continue While

						LinStr = StripDouble(LinStr.Trim)
						Dim SplMif As New List(Of String)(LinStr.Split(" "c))
						Dim ChkHdr As String = SplMif(0).ToUpper

						Select Case ChkHdr

							' COLUMNS n is followed by n lines whose first word is a column name,
							' giving the keys for the .mid values in order.
							Case "COLUMNS"
								Dim ColCnt As Int32 = CInt(SplMif(1))
								For i As Int32 = 1 To ColCnt
									LinStr = RdrStr.ReadLine.Trim
									SplMif = New List(Of String)(LinStr.Split(" "c))
									ColLst.Add(SplMif(0))
								Next

							Case "DELIMITER"
								' The delimiter is written in quotes in the header, and the quotes
								' are removed.
								Delim = SplMif(1).Replace(Chr(34), "")

							Case "PEN" ' PEN (1,8,16777215)
								' Line Color
								GenColor.STR2RGB(SplMif(1).Replace("(", "").Replace(")", ""))

							Case "LINE" ' LINE 4516093.1101 383580.6277 4516093.1101 389724.6276

								' LINE holds start X Y and end X Y; POINT below holds one X Y,
								' both at Z 0.
								Dim PLNST3D As New Point3d(CDbl(SplMif(1)), CDbl(SplMif(2)), 0)
								Dim PLNET3D As New Point3d(CDbl(SplMif(3)), CDbl(SplMif(4)), 0)
								Dim lineObj As New Line
								lineObj.SetDatabaseDefaults()
								lineObj.StartPoint = PLNST3D
								lineObj.EndPoint = PLNET3D
								lineObj.LayerId = _CurLay
								lineObj.ColorIndex = 256
								_EntLst.Add(lineObj)

							Case "POINT" ' POINT 4515451.5903 373023.4287
								Dim PNT3D As New Point3d(CDbl(SplMif(1)), CDbl(SplMif(2)), 0)
								Dim linepnt As New DBPoint(PNT3D)
								linepnt.SetDatabaseDefaults()
								linepnt.LayerId = _CurLay
								linepnt.ColorIndex = 256
								_EntLst.Add(linepnt)

							Case "PLINE", "REGION"
								Dim ElmIxa As Int32 = 1
								Dim PntCol As Int32 = -1
								' REGION n has n rings, PLINE MULTIPLE n has n sections, each led
								' by its own vertex-count line, while a plain PLINE n is followed
								' directly by n vertex lines.
								If SplMif(0).ToUpper = "REGION" Then
									ElmIxa = CInt(SplMif(1))
								ElseIf SplMif(1).ToUpper = "MULTIPLE" Then
									ElmIxa = CInt(SplMif(2))
								Else
									PntCol = CInt(SplMif(1))
								End If
								For n As Int32 = 1 To ElmIxa
									' The count line is read for every section of a multi-part
									' object and for a REGION 1, but not for a plain PLINE whose
									' count came from its header.
									If PntCol = -1 Or ElmIxa > 1 Then
										PntCol = CInt(RdrStr.ReadLine.Trim)
									End If
									Dim Polyln As New Polyline(PntCol)
									Polyln.SetDatabaseDefaults()
									For i As Int32 = 0 To PntCol - 1
										LinStr = StripDouble(RdrStr.ReadLine.Trim)
										Dim ArrStr() As String = LinStr.Split(" "c)
										Polyln.AddVertexAt(i, New Point2d(CDbl(ArrStr(0)), CDbl(ArrStr(1))), 0, 0, 0)
									Next
									Polyln.Elevation = 0.0
									Polyln.LayerId = _CurLay
									Polyln.ColorIndex = 256
									_EntLst.Add(Polyln)
								Next

						End Select

					End While
					RdrStr.Close()
				End Using
				_ValMap = True

				' The .mid file beside the .mif holds one delimited row of values per object in
				' the same order as the COLUMNS list.
				Dim MidFil As String = System.IO.Path.ChangeExtension(FilNam, ".mid")
				If File.Exists(MidFil) Then
					Dim RowCnt As Int32 = 0
					Dim XDatAry As New List(Of Object)
					Using RdStr As New StreamReader(MidFil, System.Text.Encoding.Default)
						While RdStr.Peek >= 0
							Dim MidStr As String = RdStr.ReadLine
							' Each row is split on the first character of the delimiter and its
							' values are unquoted and paired with the column names by position.
							Dim SplMid As New List(Of String)(MidStr.Split(CChar(Delim)))
							Dim FlDxDat As New Dictionary(Of String, String)
							For i As Int32 = 0 To ColLst.Count - 1
								Dim Key As String = ColLst(i)
								Dim Val As String = UnQuote(SplMid(i))
								FlDxDat.Add(Key, Val)
							Next
							' Row n goes to the nth entity in _EntLst, so the pairing relies on
							' the entities being listed in the same order as the .mif objects.
							Dim DbEntDxDt As Entity = _EntLst(RowCnt)
							SupExtEntity.SetExtended(DbEntDxDt, FlDxDat, "DSMW_XDATA")
							XDatAry.Add(DbEntDxDt)
							RowCnt += 1
						End While
						RdStr.Close()
					End Using
				End If


			'####################################################################################

			Case ".NYL"

			'####################################################################################

			Case ".OSM"

				Dim _XmlDoc As New Xml.XmlDocument()
				_XmlDoc.Load(FilNam)
				_XmlDoc.Normalize()
				Dim Nods As Xml.XmlElement = _XmlDoc.DocumentElement
				Dim _NmsMgr As Xml.XmlNamespaceManager = New Xml.XmlNamespaceManager(_XmlDoc.NameTable)
				_NmsMgr.AddNamespace("osm", _XmlDoc.DocumentElement.NamespaceURI)

				' build dictionary
				Dim Pntids As New Dictionary(Of Int64, Point3d)
				' All nodes are indexed by id first, so that ways, which hold only node
				' references, can be turned into coordinates.
				Dim _NodIDs As Xml.XmlNodeList = Nods.SelectNodes(".//osm:node", _NmsMgr)
				For Each Node As Xml.XmlNode In _NodIDs
					Dim OSMID As Int64 = CLng(Node.Attributes.GetNamedItem("id").Value)
					Dim XLON As Double = CDbl(Node.Attributes.GetNamedItem("lon").Value)
					Dim XLAT As Double = CDbl(Node.Attributes.GetNamedItem("lat").Value)
					' Longitude is X and latitude Y, with no projection applied.
					Pntids.Add(OSMID, New Point3d(XLON, XLAT, 0.0))
				Next

				Dim _WayIDs As Xml.XmlNodeList = Nods.SelectNodes(".//osm:way", _NmsMgr)
				For Each Node As Xml.XmlNode In _WayIDs

					Dim PntLst As New List(Of Point3d)
					' The nd and tag children are selected by unprefixed name, and each reference
					' is looked up in the node index built above.
					Dim Refmids As Xml.XmlNodeList = Node.SelectNodes("nd", _NmsMgr)
					For Each Ndid As Xml.XmlNode In Refmids
						Dim RefId As Int64 = CLng(Ndid.Attributes.GetNamedItem("ref").Value)
						PntLst.Add(Pntids(RefId))
					Next

					' Each way's OSM id is always stored, followed by every k/v tag pair; Add
					' throws if a tag key repeats or equals OSMID.
					Dim ChldTags As New Dictionary(Of String, String) From {
						{"OSMID", Node.Attributes.GetNamedItem("id").Value}
						}
					Dim PntTags As Xml.XmlNodeList = Node.SelectNodes("tag", _NmsMgr)
					For Each PntTag As Xml.XmlNode In PntTags
						Dim InnTxt As String = PntTag.Attributes.GetNamedItem("k").Value
						Dim InnVal As String = PntTag.Attributes.GetNamedItem("v").Value
						ChldTags.Add(InnTxt, InnVal)
					Next
					' Only ways with at least two nodes become polylines.
					If PntLst.Count > 1 Then
						Dim Plline As New Polyline(PntLst.Count)
						Plline.SetDatabaseDefaults()
						For i As Int64 = 0 To PntLst.Count - 1
							Plline.AddVertexAt(i, New Point2d(PntLst(i).X, PntLst(i).Y), 0, 0, 0)
						Next
						Plline.Elevation = PntLst(0).Z
						Plline.LayerId = _CurLay
						Plline.ColorIndex = 256
						SupExtEntity.SetExtended(Plline, ChldTags, "DSMW_XDATA")
						_EntLst.Add(Plline)
						PntLst.Clear()
					End If
				Next
				_ValMap = True

			'####################################################################################

			Case ".PLN"

				Dim IniStr As String = ""
				Dim PntStr As List(Of Point3d)
				Using MapStr As New StreamReader(FilNam)

					IniStr = MapStr.ReadToEnd
					' The file is parsed only when it begins with POLYLINE.
					If IniStr.ToUpper.StartsWith("POLYLINE") Then
						' Colour index 7 applies until the first POLYLINE header supplies a
						' colour.
						Dim CurCol As Int32 = 7
						PntStr = New List(Of Point3d)
						' Lines are split on CR and any LF is then removed, so both CRLF and
						' CR-only files split correctly.
						Dim ExtFil() As String = IniStr.Split(Chr(13))
						For i As UInt32 = 0 To ExtFil.Length - 1
							ExtFil(i) = ExtFil(i).Replace(Chr(10), "")

							Dim BrkFun As Boolean = False

							' Empty lines and POLYLINE headers both close the polyline collected
							' so far; every other line is a vertex.
							If ExtFil(i).Length = 0 Then
								BrkFun = True
							ElseIf ExtFil(i).ToUpper.StartsWith("POLYLINE") Then
								BrkFun = True
							End If

							If BrkFun Then
								If PntStr.Count > 1 Then
									' A closed polyline becomes a 2D polyline when IsFlat accepts
									' its points, or a 3D polyline, and takes the colour of its
									' header instead of ByLayer.
									If SupExtPoint3d.IsFlat(PntStr, -1) Then
										Dim Polyln As New Polyline(PntStr.Count)
										Polyln.SetDatabaseDefaults()
										For j As Int32 = 0 To PntStr.Count - 1 ' adds vertices
											Dim Pnt As Point3d = PntStr(j)
											Polyln.AddVertexAt(j, New Point2d(Pnt.X, Pnt.Y), 0, 0, 0)
										Next
										Polyln.Elevation = PntStr(0).Z
										Polyln.LayerId = _CurLay
										Polyln.ColorIndex = CurCol
										_EntLst.Add(Polyln)
									Else
										Dim Polyln As New Polyline3d(Poly3dType.SimplePoly, SupExtPntCollection.ToCollection(PntStr), False)
										Polyln.SetDatabaseDefaults()
										Polyln.LayerId = _CurLay
										Polyln.ColorIndex = CurCol
										_EntLst.Add(Polyln)
									End If
									PntStr.Clear()
								End If

								If ExtFil(i).Length > 0 Then ' Color, Plane, Width, Dashes, style, scale factor, rotation angle
									' Field 1 of the header is the colour for the next polyline,
									' e.g. POLYLINE,3,... gives colour index 3.
									CurCol = GenStrings.ToInteger(ExtFil(i).Split(","c)(1))
									PntStr.Clear()
								End If

							Else
								' Vertex lines are parsed by Str2P3D in X, Y, Z order.
								PntStr.Add(Str2P3D(ExtFil(i), "XYZ"))

							End If

						Next
					End If

					MapStr.Close()
				End Using
				_ValMap = True

			'####################################################################################

			Case ".SHP"

				Dim CntObj As Int32
				Dim CountX As Int32

				Using ShapeFile As New ShapeFile

					ShapeFile.Open(FilNam)

					CntObj = ShapeFile.Count
					CountX = ShapeFile.FileType

					' Point files, and files whose type number is 11, produce one DBPoint per
					' record, with its attributes from ReadData when _ExtDat is set.
					If ShapeFile.FileType = ShapeType.Point Or CountX = 11 Then
						For i As Int32 = 0 To CntObj - 1
							Dim Geom3d As Point3d = ShapeFile.ReadPoint(i)
							Dim DbPnt As New DBPoint(Geom3d)
							DbPnt.SetDatabaseDefaults()
							DbPnt.LayerId = _CurLay
							DbPnt.ColorIndex = 256
							If _ExtDat Then SupExtEntity.SetExtended(DbPnt, ShapeFile.ReadData(i), "DSMW_XDATA")
							_EntLst.Add(DbPnt)
						Next

					ElseIf ShapeFile.FileType = ShapeType.Polyline Or ShapeFile.FileType = ShapeType.Polygon _
												Or ShapeFile.FileType = ShapeType.PolylineZ Or ShapeFile.FileType = ShapeType.PolygonZ Then

						For i As Int32 = 0 To CntObj - 1
							' after switching to List (Of List (Of Point3d)), issues with alignments
							Dim Alig3d As List(Of List(Of Point3d)) = ShapeFile.ReadPoints(i) ' IndexOutOfRangeException
							' Each record can hold several parts, and each part with at least two
							' points becomes its own entity carrying the record's attributes.
							If Alig3d.Count > 0 Then
								For Each AliPnt As List(Of Point3d) In Alig3d
									If AliPnt.Count > 1 Then
										Dim IsClosed As Boolean = False
										' A part whose last point equals its first loses the
										' repeated point and is drawn as closed instead.
										If AliPnt.Item(AliPnt.Count - 1).Equals(AliPnt.Item(0)) Then
											AliPnt.RemoveAt(AliPnt.Count - 1)
											IsClosed = True
										End If
										' When FileCode is 13 or 15, a 3D polyline keeps the Z of
										' every vertex; any other code gives a 2D polyline at the
										' first vertex's Z.
										If ShapeFile.FileCode = 13 Or ShapeFile.FileCode = 15 Then
											Dim Plin3d As New Polyline3d(Poly3dType.SimplePoly, SupExtPntCollection.ToCollection(AliPnt), IsClosed)
											Plin3d.SetDatabaseDefaults()
											Plin3d.LayerId = _CurLay
											Plin3d.ColorIndex = 256
											If _ExtDat Then SupExtEntity.SetExtended(Plin3d, ShapeFile.ReadData(i), "DSMW_XDATA")
											_EntLst.Add(Plin3d)
										Else
											Dim Plline As New Polyline(AliPnt.Count)
											Plline.SetDatabaseDefaults()
											For j As Int32 = 0 To AliPnt.Count - 1
												Plline.AddVertexAt(j, SupExtPoint3d.To2D(AliPnt(j)), 0, 0, 0)
											Next
											Plline.Elevation = AliPnt(0).Z
											Plline.LayerId = _CurLay
											Plline.ColorIndex = 256
											Plline.Closed = IsClosed
											If _ExtDat Then SupExtEntity.SetExtended(Plline, ShapeFile.ReadData(i), "DSMW_XDATA")
											_EntLst.Add(Plline)
										End If
									End If
								Next
							End If
						Next
					End If

					' ### ErrorList
					Dim ErrLst As List(Of String) = ShapeFile.ErrorList
					' With Option Strict Off, a non-zero count converts to True, so the errors are
					' listed only when the shapefile reader reported some.
					If ErrLst.Count Then
						EchoString(ActEdt, "DS> Errors: " + Path.GetFileNameWithoutExtension(FilNam), True)
						For Each Strng As String In ErrLst
							EchoString(ActEdt, "  " + Strng, True)
						Next
					End If

				End Using
				_ValMap = True

			'####################################################################################

			Case ".SOS"

				' _ValMap is set before reading, so it stays True whatever the file contains.
				_ValMap = True
				Dim PntX As Double
				Dim PntY As Double
				Dim ElevatX As Double
				Dim FramArr As New List(Of Point3d)
				Using RdrStr As New StreamReader(FilNam, System.Text.Encoding.Default)

					While RdrStr.Peek >= 0
						Dim LinStr As String = RdrStr.ReadLine
						Dim Parts As String = LinStr.Trim
						' Any line starting with a dot closes the point list collected so far and
						' resets the carried height to 0.
						If Parts.StartsWith(".") Then
							If FramArr.Count > 1 Then
								If SupExtPoint3d.IsFlat(FramArr, -1) Then
									Dim Plline As New Polyline(FramArr.Count)
									Plline.SetDatabaseDefaults()
									For i As Int32 = 0 To FramArr.Count - 1
										Plline.AddVertexAt(i, New Point2d(FramArr(i).X, FramArr(i).Y), 0, 0, 0)
									Next
									Plline.Elevation = FramArr(0).Z
									Plline.LayerId = _CurLay
									_EntLst.Add(Plline)
								Else
									Dim Plline As New Polyline3d(Poly3dType.SimplePoly, SupExtPntCollection.ToCollection(FramArr), False)
									Plline.SetDatabaseDefaults()
									Plline.LayerId = _CurLay
									_EntLst.Add(Plline)
								End If
								FramArr.Clear()
								ElevatX = 0.0
							End If
							' A ..HØYDE line is read after that reset, so its height becomes the
							' default Z for the points that follow until another height is given.
							If Parts.StartsWith("..HØYDE") Then ' ..HØYDE = 7044000
								ElevatX = SplitLast(Parts, " ")
							End If
						Else
							Dim ArrSplit As New List(Of String)(Parts.Split(" "c))
							' Coordinates are stored in hundredths; for 6543210 123456 1000, X is
							' 1234.56, Y is 65432.10 and Z is 10.00, since the first token becomes
							' Y.
							PntY = ToDouble(ArrSplit(1)) / 100
							PntX = ToDouble(ArrSplit(0)) / 100
							' A third token starting with ... is not a height, and then the last
							' known height is kept for the point.
							If ArrSplit.Count > 2 AndAlso ArrSplit(2).StartsWith("...") = False Then
								ElevatX = ToDouble(ArrSplit(2)) / 100
							End If
							FramArr.Add(New Point3d(PntY, PntX, ElevatX))
						End If
					End While

					RdrStr.Close()
				End Using


			'####################################################################################

			Case ".TAB"

				Dim TmpDir As String = IO.Path.GetTempPath
				Dim ShpToTab As String = TmpDir & "Tab2Tab.exe"

				' The converter executable is unpacked from SupportExec.bin into the temp folder,
				' run once, and deleted afterwards.
				Call DecompressFile(My.Application.Info.DirectoryPath + "\SupportExec.bin", Path.GetFileName(ShpToTab), IO.Path.GetTempPath)

				Dim TmpMifFile As String = TmpDir & "Tab2Tab.mif"
				Dim TmpMidFile As String = TmpDir & "Tab2Tab.mid"
				Dim NewMifFile As String = IO.Path.GetDirectoryName(FilNam)
				' Any MIF left from an earlier run is deleted first, so the existence check below
				' only sees this run's output.
				File.Delete(TmpMifFile)

				Using Ps As New Process
					With Ps
						.StartInfo.UseShellExecute = False
						.StartInfo.RedirectStandardOutput = True
						.StartInfo.CreateNoWindow = True
						' Both paths are quoted so paths containing spaces reach the converter as
						' single arguments.
						.StartInfo.Arguments = InQuotes(FilNam, """") + " " + InQuotes(TmpMifFile, """")
						.StartInfo.FileName = ShpToTab
						.Start()
						' Standard output is read to the end before WaitForExit so a full output
						' buffer cannot stop the converter from exiting.
						.StandardOutput.ReadToEnd()
						.WaitForExit()
					End With
				End Using

				If IO.File.Exists(TmpMifFile) Then
					' The recursive call takes the .MIF branch, which also reads the Tab2Tab.mid
					' written beside it, and echoes its own timing message.
					Import(TmpMifFile)
				End If

				File.Delete(TmpMifFile)
				File.Delete(TmpMidFile)
				File.Delete(ShpToTab)
				_ValMap = True

			'####################################################################################

			Case ".TIT"
				Dim CnvCnt As Int32 = 0
				Dim TitArr As New List(Of Segment)
				Using RdrStr As New StreamReader(FilNam, System.Text.Encoding.Default)

					While RdrStr.Peek >= 0
						' Each segment spans two lines whose fields are 11 characters wide and
						' start at column 3.
						CnvCnt = 3
						Dim Buffer As String = RdrStr.ReadLine
						Dim ArcLen As String = Buffer.Substring(CnvCnt, 11).Trim
						CnvCnt += 11
						Dim No_NewNo As String = Buffer.Substring(CnvCnt, 11).Trim
						CnvCnt += 11
						Dim CurvInc As String = Buffer.Substring(CnvCnt, 11).Trim
						CnvCnt += 11
						Dim AccdLen As String = Buffer.Substring(CnvCnt, 11).Trim
						CnvCnt += 11
						Dim SegLeng As String = Buffer.Substring(CnvCnt, 11).Trim
						CnvCnt += 11

						' The second line gives the point's east and north coordinates and the
						' east and north of the previous point.
						CnvCnt = 3 ' E-coord, N-coord, E-back, N-back
						Dim Buffer2 As String = RdrStr.ReadLine
						Dim ECoord As String = Buffer2.Substring(CnvCnt, 11).Trim
						CnvCnt += 11
						Dim NCoord As String = Buffer2.Substring(CnvCnt, 11).Trim
						CnvCnt += 11
						Dim EBackx As String = Buffer2.Substring(CnvCnt, 11).Trim
						CnvCnt += 11
						Dim NBackx As String = Buffer2.Substring(CnvCnt, 11).Trim
						CnvCnt += 11

						Dim EFwrdy As String = Buffer.Substring(CnvCnt, 11).Trim
						CnvCnt += 11

						' Segment takes northing before easting for both the point and the
						' previous point.
						Dim SegTit As New Segment(CDbl(NCoord), CDbl(ECoord), CDbl(NBackx), CDbl(EBackx))
						TitArr.Add(SegTit)
					End While

					RdrStr.Close()
				End Using

				If TitArr.Count > 0 Then
					' SegmentList.ToPolyline joins all segments into one polyline, which is added
					' only when at least one segment was read.
					Dim TitPoly As Polyline = SegmentList.ToPolyline(TitArr)
					TitPoly.SetDatabaseDefaults()
					_EntLst.Add(TitPoly)
				End If

			'####################################################################################

			Case ".XML" ' .gml https://www.sciencebase.gov Open predefined types XmlTypeInfo

				Dim _XmlDoc As New Xml.XmlDocument()
				_XmlDoc.Load(FilNam)
				_XmlDoc.Normalize()
				Dim Nods As Xml.XmlElement = _XmlDoc.DocumentElement
				Dim _NmsMgr As Xml.XmlNamespaceManager = New Xml.XmlNamespaceManager(_XmlDoc.NameTable)


				' The lx prefix is bound to the root element's namespace so the XPath queries
				' below match its elements.
				_NmsMgr.AddNamespace("lx", _XmlDoc.DocumentElement.NamespaceURI)


				' Alignment lines and arcs go to a layer named after the file with the suffix
				' -Alignments.
				Dim AlgmId As ObjectId = LayerAdd(ActDbs, LayNam + "-Alignments")

				Dim _AlignsXml As Xml.XmlNodeList = Nods.SelectNodes(".//lx:Alignments", _NmsMgr)
				For Each Node_Ali As Xml.XmlNode In _AlignsXml
					Dim _AlignXml As Xml.XmlNodeList = Node_Ali.SelectNodes(".//lx:Alignment", _NmsMgr)
					For Each Node_Ar As Xml.XmlNode In _AlignXml
						' Only the first CoordGeom of each alignment is read, and its Line and
						' Curve children are converted in order.
						Dim _CoordGmXml As Xml.XmlNodeList = Node_Ar.SelectSingleNode(".//lx:CoordGeom", _NmsMgr).ChildNodes
						For Each Node_Cm As Xml.XmlNode In _CoordGmXml
							Dim TagCoord As String = Node_Cm.Name
							Select Case TagCoord
								Case "Line"
									Dim LnObj As New Line
									LnObj.LayerId = AlgmId
									LnObj.ColorIndex = 256
									For Each Sub_Line As Xml.XmlNode In Node_Cm.ChildNodes
										Dim TagLine As String = Sub_Line.Name.ToUpper
										Select Case TagLine
											Case "START"
												' Points are written northing first, so Str2P3D is
												' told the NEZ order.
												LnObj.StartPoint = Str2P3D(Sub_Line.InnerText, "NEZ")
											Case "END"
												LnObj.EndPoint = Str2P3D(Sub_Line.InnerText, "NEZ")
										End Select
									Next
									_EntLst.Add(LnObj)
								Case "Curve"
									Dim ClckWise As Boolean
									Dim Cur_Radius As Double
									For Each Node_Pt As Xml.XmlNode In Node_Cm.Attributes
										Dim TagCurve As String = Node_Pt.Name.ToUpper
										Select Case TagCurve
											Case "ROT"
												' The rot attribute is compared without regard to
												' case; any value other than cw counts as
												' counter-clockwise.
												ClckWise = IIf(Node_Pt.Value.ToUpper = "CW", True, False)
											Case "RADIUS"
												Cur_Radius = CDbl(Node_Pt.Value)
										End Select
									Next
									Dim St1 As Point3d
									Dim CtR As Point3d
									Dim Ed1 As Point3d
									For Each Node_Pt As Xml.XmlNode In Node_Cm.ChildNodes
										Dim TagPnts As String = Node_Pt.Name.ToUpper
										Select Case TagPnts
											Case "START"
												St1 = Str2P3D(Node_Pt.InnerText, "NEZ")
											Case "CENTER"
												CtR = Str2P3D(Node_Pt.InnerText, "NEZ")
											Case "END"
												Ed1 = Str2P3D(Node_Pt.InnerText, "NEZ")
										End Select
									Next
									Dim Arx As Arc = Nothing
									Dim Abt As New Vector3d(0, 0, 1)
									' An arc always runs counter-clockwise from its start angle to
									' its end angle, so for a clockwise curve the start and end
									' points are swapped.
									If ClckWise Then
										Arx = New Arc(CtR, Abt, Cur_Radius, AngleMath(CtR, Ed1), AngleMath(CtR, St1))
									Else
										Arx = New Arc(CtR, Abt, Cur_Radius, AngleMath(CtR, St1), AngleMath(CtR, Ed1))
									End If
									Arx.SetDatabaseDefaults()
									Arx.LayerId = AlgmId
									Arx.ColorIndex = 256
									_EntLst.Add(Arx)
							End Select
						Next
					Next
				Next

				' Parcel labels go to a layer named after the file with the suffix -Parcels.
				Dim ParclId As ObjectId = LayerAdd(ActDbs, LayNam + "-Parcels")

				Dim _ParcelXml As Xml.XmlNodeList = Nods.SelectNodes(".//lx:Parcels", _NmsMgr)
				For Each Node_Ali As Xml.XmlNode In _ParcelXml
					Dim _ParcelXml1 As Xml.XmlNodeList = Node_Ali.SelectNodes(".//lx:Parcel", _NmsMgr)
					For Each Node_Par As Xml.XmlNode In _ParcelXml1
						Dim _ParCoordXml As Xml.XmlNode = Node_Par.SelectSingleNode(".//lx:CoordGeom", _NmsMgr)
						Dim Parcel_Name As String = Node_Par.Attributes.GetNamedItem("name").Value
						Dim Parcel_Area As String = Node_Par.Attributes.GetNamedItem("area").Value
						' The parcel's first child is used as the label position only when its
						' text is under 60 characters, and the label shows the parcel name and
						' area.
						If Node_Par.FirstChild.InnerText.Length < 60 Then
							Dim MulTxt As New MText
							MulTxt.Attachment = AttachmentPoint.MiddleCenter
							MulTxt.Height = 2.0
							MulTxt.Contents = "Parcel: " + Parcel_Name + vbCrLf + "Area: " + Parcel_Area
							MulTxt.Location = Str2P3D(Node_Par.FirstChild.InnerText, "NEZ")
							MulTxt.LayerId = ParclId
							MulTxt.ColorIndex = 256
							_EntLst.Add(MulTxt)
						End If
						For Each Node_Cm As Xml.XmlNode In _ParCoordXml.ChildNodes
							Dim TagCoord As String = Node_Cm.Name
							Select Case TagCoord
								Case "Line"
									Dim LnObj As New Line
									For Each Sub_Line As Xml.XmlNode In Node_Cm.ChildNodes
										Dim TagLine As String = Sub_Line.Name.ToUpper
										Select Case TagLine
											Case "START"
												LnObj.StartPoint = Str2P3D(Sub_Line.InnerText, "NEZ")
											Case "END"
												LnObj.EndPoint = Str2P3D(Sub_Line.InnerText, "NEZ")
										End Select
									Next
									_EntLst.Add(LnObj)
								Case "Curve"
									Dim ClckWise As Boolean
									Dim Cur_Radius As Double
									For Each Node_Pt As Xml.XmlNode In Node_Cm.Attributes
										Dim TagCurve As String = Node_Pt.Name.ToUpper
										Select Case TagCurve
											Case "ROT"
												ClckWise = IIf(Node_Pt.Value.ToUpper = "CW", True, False)
											Case "RADIUS"
												Cur_Radius = CDbl(Node_Pt.Value)
										End Select
									Next
									Dim St1 As Point3d
									Dim CtR As Point3d
									Dim Ed1 As Point3d
									For Each Node_Pt As Xml.XmlNode In Node_Cm.ChildNodes
										Dim TagPnts As String = Node_Pt.Name.ToUpper
										Select Case TagPnts
											Case "START"
												St1 = Str2P3D(Node_Pt.InnerText, "NEZ")
											Case "CENTER"
												CtR = Str2P3D(Node_Pt.InnerText, "NEZ")
											Case "END"
												Ed1 = Str2P3D(Node_Pt.InnerText, "NEZ")
										End Select
									Next
									Dim Arx As Arc = Nothing
									Dim Abt As New Vector3d(0, 0, 1)
									If ClckWise Then
										Arx = New Arc(CtR, Abt, Cur_Radius, AngleMath(CtR, Ed1), AngleMath(CtR, St1))
									Else
										Arx = New Arc(CtR, Abt, Cur_Radius, AngleMath(CtR, St1), AngleMath(CtR, Ed1))
									End If
									Arx.SetDatabaseDefaults()
									_EntLst.Add(Arx)
							End Select
						Next
					Next
				Next

				Dim TinIds As Xml.XmlNodeList = Nods.SelectNodes(".//lx:Surfaces", _NmsMgr)
				For Each Node_Ali As Xml.XmlNode In TinIds
					Dim _SurfMap As Xml.XmlNodeList = Node_Ali.SelectNodes(".//lx:Surface", _NmsMgr)

					For Each Node As Xml.XmlNode In _SurfMap

						' Surface points are indexed by their id attribute so faces can refer to
						' them.
						Dim DtaPnts As New Dictionary(Of Int32, Point3d)

						Dim Surf_Name As String = Node.Attributes.GetNamedItem("name").Value ' code
						Dim Pnts_Node As Xml.XmlNode = Node.SelectSingleNode(".//lx:Pnts", _NmsMgr)
						If Pnts_Node IsNot Nothing Then
							For Each SubNode As Xml.XmlNode In Pnts_Node
								Dim Id As Int32 = CInt(SubNode.Attributes.GetNamedItem("id").Value)
								Dim NEZ As Point3d = Str2P3D(SubNode.InnerText, "NEZ")
								DtaPnts.Add(Id, NEZ)
							Next

							' Each surface gets its own face layer, e.g. terrain-Ground-Faces for
							' file terrain and surface Ground.
							Dim FacId As ObjectId = LayerAdd(ActDbs, LayNam + "-" + Surf_Name + "-Faces")
							Dim Face_Node As Xml.XmlNode = Node.SelectSingleNode(".//lx:Faces", _NmsMgr)
							For Each SubNode As Xml.XmlNode In Face_Node
								Dim Gface As New Face
								Gface.SetDatabaseDefaults()
								Gface.LayerId = FacId
								Gface.ColorIndex = 256
								' A face lists three point ids, and the first is repeated as the
								' fourth vertex so the 3D face is a triangle.
								Dim Pnts() As String = SubNode.InnerText.Trim.Split(" "c)
								Gface.SetVertexAt(0, DtaPnts(GenStrings.ToInteger(Pnts(0))))
								Gface.SetVertexAt(1, DtaPnts(GenStrings.ToInteger(Pnts(1))))
								Gface.SetVertexAt(2, DtaPnts(GenStrings.ToInteger(Pnts(2))))
								Gface.SetVertexAt(3, DtaPnts(GenStrings.ToInteger(Pnts(0))))
								_EntLst.Add(Gface)
							Next
						End If

						Dim Brek_Node As Xml.XmlNode = Node.SelectSingleNode(".//lx:Breaklines", _NmsMgr)
						If Brek_Node IsNot Nothing Then
							' Breaklines and boundaries each get a layer named after the file and
							' the surface.
							Dim BrkId As ObjectId = LayerAdd(ActDbs, LayNam + "-" + Surf_Name + "-Breaklines")
							For Each SubNode As Xml.XmlNode In Brek_Node
								Dim Pnts() As String = SubNode.InnerText.Trim.Split(" "c)
								' The number of points is the token count divided by 3, rounded by
								' CInt; 9 tokens give 3 points.
								Dim PntCnt As Int32 = CInt((UBound(Pnts) + 1) / 3)
								Dim Alig3d As New List(Of Point3d)
								For i As Int32 = 1 To PntCnt
									Dim Pntx2 As Double = CDbl(Pnts(i * 3 - 3))
									Dim Pnty2 As Double = CDbl(Pnts(i * 3 - 2))
									Dim Pntz2 As Double = CDbl(IIf(UBound(Pnts) > 1, CDbl(Pnts(i * 3 - 1)), 0.0))
									' Each triple is northing, easting, height, so the first two
									' values are swapped to give X = easting and Y = northing; 100
									' 200 5 becomes (200, 100, 5).
									Alig3d.Add(New Point3d(Pnty2, Pntx2, Pntz2))
								Next
								Dim Brokelines As New Polyline3d(Poly3dType.SimplePoly, SupExtPntCollection.ToCollection(Alig3d), False)
								Brokelines.SetDatabaseDefaults()
								Brokelines.LayerId = BrkId
								Brokelines.ColorIndex = 256
								_EntLst.Add(Brokelines)
							Next
						End If

						Dim Bound_Node As Xml.XmlNode = Node.SelectSingleNode(".//lx:Boundaries", _NmsMgr)
						If Bound_Node IsNot Nothing Then
							Dim BrkId As ObjectId = LayerAdd(ActDbs, LayNam + "-" + Surf_Name + "-Boundaries")
							For Each SubNode As Xml.XmlNode In Bound_Node
								Dim Pnts() As String = SubNode.InnerText.Trim.Split(" "c)
								Dim PntCnt As Int32 = CInt((UBound(Pnts) + 1) / 3)
								Dim Alig3d As New List(Of Point3d)
								For i As Int32 = 1 To PntCnt
									Dim Pntx2 As Double = CDbl(Pnts(i * 3 - 3))
									Dim Pnty2 As Double = CDbl(Pnts(i * 3 - 2))
									Dim Pntz2 As Double = CDbl(IIf(UBound(Pnts) > 1, CDbl(Pnts(i * 3 - 1)), 0.0))
									Alig3d.Add(New Point3d(Pnty2, Pntx2, Pntz2))
								Next
								Dim Boundelines As New Polyline3d(Poly3dType.SimplePoly, SupExtPntCollection.ToCollection(Alig3d), False)
								Boundelines.SetDatabaseDefaults()
								Boundelines.LayerId = BrkId
								Boundelines.ColorIndex = 256
								_EntLst.Add(Boundelines)
							Next
						End If

						' Each DataPoints element's triples become separate DBPoints on a
						' -DataPoints layer for the surface.
						Dim Pnts_Nodes As Xml.XmlNodeList = Node.SelectNodes(".//lx:DataPoints", _NmsMgr)
						If Pnts_Nodes IsNot Nothing Then
							Dim BrkId As ObjectId = LayerAdd(ActDbs, LayNam + "-" + Surf_Name + "-DataPoints")
							For Each SubNode As Xml.XmlNode In Pnts_Nodes
								Dim Pnts() As String = SubNode.InnerText.Trim.Split(" "c)
								Dim PntCnt As Int32 = CInt((UBound(Pnts) + 1) / 3)
								Dim _Alig3d As New List(Of Point3d)
								For i As Int32 = 1 To PntCnt
									Dim Pntx2 As Double = CDbl(Pnts(i * 3 - 3))
									Dim Pnty2 As Double = CDbl(Pnts(i * 3 - 2))
									Dim Pntz2 As Double = CDbl(IIf(UBound(Pnts) > 1, CDbl(Pnts(i * 3 - 1)), 0.0))
									Dim DbPnt As New DBPoint(New Point3d(Pnty2, Pntx2, Pntz2))
									DbPnt.SetDatabaseDefaults()
									DbPnt.LayerId = BrkId
									DbPnt.ColorIndex = 256
									_EntLst.Add(DbPnt)
								Next
							Next
						End If

					Next

				Next

				_ValMap = True

		End Select

		' Most branches set _ValMap, and this flag selects between the elapsed-time message, e.g.
		' 1.2345 seconds shown as 1.235 Seconds, and the error message.
		If _ValMap Then
			EchoString(ActEdt, "DS> Reading Map File ... " + Now.Subtract(Tim).TotalSeconds.ToString("0.000 Seconds"), True)
			GenSystem.DoEvents()
		Else
			EchoString(ActEdt, "DS> Reading Map File ... Error Occurred!", True)
			GenSystem.DoEvents()
		End If

	End Sub

#End Region

End Class
