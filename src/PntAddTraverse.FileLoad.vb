' Reads a survey raw data file into the WrkGrd grid, picking a parser from the file extension:
' DRD, FBK, GSI, GTS7, LUP, PRJ, RW5 or SDR. The grid is disabled and its layout suspended while
' rows are added, with auto-sizing switched off. Column sizing is restored only after parsing
' ends. Each parser keeps running station and observation values in local variables and writes a
' row when a record completes an observation or a point, either through WrkGrd.Rows.Add or through
' AddRecord. Progress is echoed to the AutoCAD command line before and after the read, and an
' unknown extension adds no rows but still clears and resizes the grid.
Imports System.IO
Imports System.Math
Imports System.Text
Imports TorneTix.General
Imports TorneTix.Generic
Imports Autodesk.AutoCAD.Geometry
Imports Autodesk.Civil.DatabaseServices
Imports Autodesk.AutoCAD.DatabaseServices
Imports Autodesk.AutoCAD.ApplicationServices
Imports Autodesk.AutoCAD.EditorInput
Imports Autodesk.AutoCAD.Runtime
Imports Autodesk.Civil.ApplicationServices
Imports Autodesk.Civil
Imports DotNetSupp
Imports DotNetSupp.GenStrings
Imports DotNetSupp.GenSystem
Imports DotNetSupp.GenConvert
Imports SharedCode
Imports System.Windows.Forms.Form

Partial Public Class PntAddTraverse
    Inherits System.Windows.Forms.Form

#Region "Subs/Functions"

    ''' <summary>
    ''' FilNam is the full path of the file to load. Existing rows are cleared first, so a load
    ''' replaces the grid contents instead of appending to them.
    ''' </summary>
    Private Sub FileLoad(ByVal FilNam As String)

        ' The wait cursor is set and DoEvents is called so the cursor change is painted before the
        ' read blocks the UI thread.
        Me.Cursor = Cursors.WaitCursor
        DoEvents()

        WrkGrd.Enabled = False
		' Auto-sizing is switched off per column and for the grid so that adding many rows does
		' not trigger a resize each time; the tail of the method switches it back on.
		WrkGrd.SuspendLayout()
		WrkGrd.Rows.Clear()
		For I As Integer = 0 To WrkGrd.ColumnCount - 1
			WrkGrd.Columns(I).AutoSizeMode = DataGridViewAutoSizeColumnMode.None
		Next

		WrkGrd.AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.None

		SupExtEditor.EchoString(SupExtEditor.ActEdt, "DS> Reading Raw Data File ... ", False)

		' The extension is matched case-insensitively by dropping the dot and upper-casing, so
		' "job.rw5" gives "RW5". A path with no extension gives an empty string, which matches no
		' case.
		Select Case Path.GetExtension(FilNam).Replace(".", "").ToUpper

			Case "DRD"
				Using File = New StreamReader(FilNam, Encoding.Default)
					Dim Ln As String = File.ReadLine
					' The first line must equal the expected header exactly; otherwise nothing
					' more is read and the grid stays empty.
					If Ln = "AlreMex RawData 1.0" Then
						' These column indexes are stored as Double, column 0 as Boolean and every
						' other column as plain text.
						Dim FltCols As New List(Of Integer)({7, 8, 9, 11, 12, 13, 14, 15, 16})
						' The second line holds the row count, converted implicitly from text;
						' that many blank rows are created and then filled by index from the
						' following lines, one line per row split on the broken bar.
						Dim Rows As Integer = File.ReadLine
						WrkGrd.Rows.Add(Rows)
						For I As Integer = 0 To Rows - 1
							Dim RowDat() = File.ReadLine.Split("¦")
							For J As Integer = 0 To RowDat.Length - 1
								If J = 0 Then
									Dim DatVal = RowDat(J)
									If DatVal.Length > 0 Then
										WrkGrd.Item(J, I).Value = CBool(DatVal)
									End If
								ElseIf FltCols.Contains(J) Then
									' Empty numeric cells are left blank rather than converted,
									' since CDbl would throw on them.
									If GenStrings.IsValid(RowDat(J)) Then
										WrkGrd.Item(J, I).Value = CDbl(RowDat(J))
									End If
								Else
									WrkGrd.Item(J, I).Value = RowDat(J)
								End If
							Next
						Next
					End If
					File.Close()
				End Using

			Case "FBK"
				' State that carries across lines: a BS, HORIZ, PRISM or STN line only updates
				' these values, and later observation lines copy them into the rows they add.
				Dim A_StnNam As String = ""
				Dim A_SigTyp As String = "SS"
				Dim A_ShoTyp As String = "AR"
				Dim A_BkPNam As String = ""
				Dim A_BakNth As String = ""
				Dim A_BakEst As String = ""
				Dim A_BakElv As String = ""
				Dim A_BkPInc As String = ""
				Dim A_BakInc As String = ""
				Dim A_TrgPnt As String = ""
				Dim A_BkPNth As String = ""
				Dim A_BkPEst As String = ""
				Dim A_BkPElv As String = ""
				Dim A_BkPInW As String = ""

				Using File = New StreamReader(FilNam, Encoding.Default)
					While File.Peek >= 0
						' Each line is trimmed and passed through StripDouble, split on single
						' spaces, and every token is passed through UnQuote before the first token
						' selects the record type.
						Dim Ln As String = StripDouble(File.ReadLine.Trim)
						Dim LnArr As New List(Of String)(Ln.Split(" "))
						For J As Integer = 0 To LnArr.Count - 1
							LnArr(J) = UnQuote(LnArr(J))
						Next
						Select Case LnArr(0)
							' AD lines give a TR row and F1/FC1 lines an SS row. Tokens 3, 5 and 4
							' fill the three columns after the backsight name in that order, so
							' the file's fourth and fifth positions are swapped in the grid. An
							' optional seventh token fills the last column.
							Case "AD", "F1", "FC1"
								A_SigTyp = IIf(LnArr(0) = "AD", "TR", "SS")
								A_BakNth = Trim(LnArr(3))
								A_BakEst = Trim(LnArr(5))
								A_BakElv = Trim(LnArr(4))
								A_TrgPnt = Trim(LnArr(2))
								If LnArr.Count > 6 Then
									A_BkPInW = LnArr(6)
								Else
									A_BkPInW = ""
								End If
								' Each row gets 18 values, a leading check box of True, then the
								' station values, three blank columns, and the last column; the
								' count and order must match the grid's columns.
								WrkGrd.Rows.Add(True, _
									A_StnNam, A_SigTyp, A_ShoTyp, A_BkPNam, _
									A_BakNth, A_BakEst, A_BakElv, _
									A_BkPInc, A_BakInc, A_TrgPnt, A_BkPNth, _
									A_BkPEst, A_BkPElv, _
									"", "", "", A_BkPInW)
							Case "BS"
								A_BkPNam = Trim(LnArr(1))
							' Only "ANGLE RIGHT" changes the shot type; any other HORIZ value
							' leaves the previous one in place.
							Case "HORIZ"
								Dim Val As String = LnArr(1) & " " & LnArr(2)
								Select Case Val
									Case "ANGLE RIGHT"
										A_ShoTyp = "AR"
								End Select
							Case "PRISM"
								A_BakInc = Trim(LnArr(1))
							' NEZ lines add a stand-alone point row of type SP from the point name
							' and three coordinate tokens, with an optional sixth token for the
							' last column; station state is neither used nor changed.
							Case "NEZ"
								If LnArr.Count > 5 Then
									A_BkPInW = LnArr(5)
								Else
									A_BkPInW = ""
								End If
								WrkGrd.Rows.Add(True, _
									"", "SP", "", _
									"", "", "", "", _
									"", "", LnArr(1), LnArr(2), _
									LnArr(3), LnArr(4), _
									"", "", "", A_BkPInW)
							' A new station replaces the station name and the value in A_BkPInc,
							' and both carry into every following observation until the next STN
							' line.
							Case "STN"
								A_StnNam = LnArr(1)
								A_BkPInc = LnArr(2)
							Case "ZD"
								' VA lines are ignored. VD lines add an azimuth row, and because
								' token 6 is always read, such a line must have at least seven
								' tokens.
								Select Case LnArr(1)
									Case "VA"
									Case "VD"
										WrkGrd.Rows.Add(True, _
											A_StnNam, "SS", "AZ", _
											"", LnArr(3), "", LnArr(4), _
											"", LnArr(5), LnArr(2), "", _
											"", "", "", "", "", LnArr(6))
								End Select
						End Select
					End While
					File.Close()
				End Using

			Case "GSI"

				Dim A_StnNam As String = ""
				Dim A_SigTyp As String = "SS"
				Dim A_ShoTyp As String = "AR"
				Dim A_BkPNam As String = ""
				Dim A_BakNth As String = ""
				Dim A_BakEst As String = ""
				Dim A_BakElv As String = ""
				Dim A_BkPInc As String = ""
				Dim A_BakInc As String = ""
				Dim A_TrgPnt As String = ""
				Dim A_BkPNth As String = ""
				Dim A_BkPEst As String = ""
				Dim A_BkPElv As String = ""
				Dim A_BkPInW As String = ""
				Dim GsiSni As String = ""

				Dim GsiObs As New List(Of String)
				' The whole file is read into memory. If its first line starts with "*", words are
				' taken as 24 characters wide; otherwise they are 16 wide.
				Dim GsiFil As New List(Of String)(File.ReadAllLines(FilNam))
				Dim GsiWid As Integer = IIf(GsiFil(0).StartsWith("*"), 24, 16)
				' Lines are joined into observation blocks: after the "*" is removed, each line
				' starting with "11" starts a new block, and the lines that follow are appended to
				' it. Any lines before the first "11" line form a block of their own. The final
				' block is added after the loop.
				For Each GsiRec As String In GsiFil
					GsiRec = GsiRec.Replace("*", "")
					If GsiRec.StartsWith("11") Then
						If GenStrings.IsValid(GsiSni) Then
							GsiObs.Add(GsiSni)
						End If
						GsiSni = ""
					End If
					GsiSni += GsiRec
				Next
				If GenStrings.IsValid(GsiSni) Then
					GsiObs.Add(GsiSni)
				End If


				For Each GsiItm As String In GsiObs
					' Point coordinates and the last-column text are reset for each block, while
					' the other values carry over from the previous block unless its words
					' overwrite them.
					A_BkPNth = ""
					A_BkPEst = ""
					A_BkPElv = ""
					A_BkPInW = ""
					' SplitLength cuts the joined block into GsiWid-character words. Each
					' non-blank word has a two-character word index, and its value runs from the
					' eighth character onward with leading zeros stripped.
					Dim GenLst = SplitLength(GsiItm, GsiWid, True)
					For Each GenItm As String In GenLst
						If GenStrings.IsValid(GenItm.Trim) Then
							GenItm = GenItm.Trim
							Dim Fld_Wrd As String = GenItm.Substring(0, 2)
							Dim Fld_Lin As String = GenItm.Substring(2, 4)
							Dim Fld_Chr As String = GenItm.Substring(4, 1)
							Dim Fld_Val As String = GenItm.Substring(7).TrimStart("0")
							Dim NotZero As Boolean = NotAllZero(Fld_Val)
							Select Case Fld_Wrd
								Case "11"
									A_TrgPnt = Fld_Val
									' The station name is cleared after each record is added, so
									' each block's own "11" point number becomes its station name.
									If A_StnNam = "" Then A_StnNam = A_TrgPnt
								Case "21"
									' Four decimals are inserted before the last five digits, and
									' the last digit is not kept. For example, "1234567" gives
									' "12" & "." & "3456" = "12.3456"; if NotAllZero is false, the
									' value is "0.0000".
									A_BakNth = IIf(NotZero, _
										Mid(Fld_Val, 1, Len(Fld_Val) - 5) & "." & Mid(Fld_Val, Len(Fld_Val) - 4, 4), _
										"0.0000")
								Case "22"
									' Padding to six digits keeps the split valid for short
									' values: "1234" becomes "001234" and then "0.1234".
									Dim EstVal As String = Fld_Val.PadLeft(6, "0"c)
									A_BakEst = Mid(EstVal, 1, Len(EstVal) - 5) & "." & Mid(EstVal, Len(EstVal) - 4, 4)
								Case "31"
									' Three decimals after padding to four digits: "12345" gives
									' "12.345" and "5" gives "0005", then "0.005".
									Dim DstVal As String = Fld_Val.PadLeft(4, "0"c)
									A_BakElv = Mid(DstVal, 1, Len(DstVal) - 3) & "." & Strings.Right(DstVal, 3)
								' This is a string range, so any two-character code from "71" to
								' "79" matches. Non-zero values are appended to the last column,
								' separated by spaces.
								Case "71" To "79"
									If NotZero Then
										A_BkPInW &= IIf(A_BkPInW.Length > 0, " ", "")
										A_BkPInW &= Fld_Val
									End If
								Case "81", "84"
									Dim EstVal As String = Fld_Val.PadLeft(4, "0"c)
									A_BkPEst = Mid(EstVal, 1, Len(EstVal) - 3) & "." & Strings.Right(EstVal, 3)
								Case "82", "85"
									Dim NthVal As String = Fld_Val.PadLeft(4, "0"c)
									A_BkPNth = Mid(NthVal, 1, Len(NthVal) - 3) & "." & Strings.Right(NthVal, 3)
								Case "83", "86"
									' Two decimals: "1234" gives "12.34", while values of one or
									' two digits get a "0." prefix, so "12" gives "0.12".
									If Len(Fld_Val) > 2 Then
										A_BkPElv = Mid(Fld_Val, 1, Len(Fld_Val) - 2) & "." & Strings.Right(Fld_Val, 2)
									Else
										A_BkPElv = "0." & Fld_Val
									End If
								Case "87"
									' An empty value gives "0.00" and an all-zero value gives
									' "0.000"; otherwise three decimals are inserted, so "1500"
									' gives "1.500".
									If GenStrings.IsValid(Fld_Val.Trim) Then
										A_BakInc = IIf(NotZero, _
											Mid(Fld_Val, 1, Len(Fld_Val) - 3) & "." & Strings.Right(Fld_Val, 3), _
											"0.000")
									Else
										A_BakInc = "0.00"
									End If
								Case "88"
									A_BkPInc = IIf(NotZero, _
										Mid(Fld_Val, 1, Len(Fld_Val) - 3) & "." & Strings.Right(Fld_Val, 3), _
										"0.000")
							End Select
						End If
					Next
					If GenStrings.IsValid(A_StnNam) Then
						AddRecord("T", A_StnNam, A_SigTyp, A_ShoTyp, A_BkPNam, _
								  A_BakNth, A_BakEst, A_BakElv, _
								  A_BkPInc, A_BakInc, A_TrgPnt, A_BkPNth, _
								  A_BkPEst, A_BkPElv, A_BkPInW)
						A_StnNam = ""
					End If
				Next


			Case "GTS7"

				Dim A_StnNam As String = ""
				Dim A_SigTyp As String = ""
				Dim A_BkPNam As String = ""
				Dim A_BakNth As String = ""
				Dim A_BakEst As String = ""
				Dim A_BakElv As String = ""
				Dim A_BkPInc As String = ""
				Dim A_BakInc As String = ""
				Dim A_TrgPnt As String = ""
				Dim A_BkPNth As String = ""
				Dim A_BkPEst As String = ""
				Dim A_BkPElv As String = ""
				Dim A_BkPInW As String = ""


				' Lines have the form "KEYWORD v1,v2,..." and are read with fixed file number 1,
				' which must not already be open; the Finally block closes it even if parsing
				' throws. A_LstSig remembers the previous keyword so that SD and XYZ lines know
				' what they follow.
				A_SigTyp = "SS"
				Dim A_LstSig As String = ""
				FileOpen(1, FilNam, OpenMode.Input)
				Try
				Do
					Dim Lin As String = LineInput(1)
					Dim A_StrPos As Int16 = InStr(Lin, " ")
					' For "BS P2,1.500", Vrb_Typ is "BS" and Vrb_Val is {"P2", "1.500"}. Each case
					' reads fixed indexes, so a line with fewer values than its case expects
					' throws.
					Dim Vrb_Typ As String = Trim(Mid(Lin, 1, A_StrPos))
					' The values start after the first space. A line with no space makes InStr return
					' 0, so the whole line is taken. Anything past 1024 characters is dropped.
					Dim Vrb_Val() As String = Split(Trim(Mid(Lin, A_StrPos + 1, 1024)), ",")
					Select Case UCase(Vrb_Typ)
						Case "BKB"
							A_BkPNam = Vrb_Val(0)
							A_BakNth = Vrb_Val(1)
						Case "BS"
							A_BkPNam = Vrb_Val(0)
							A_BakInc = Vrb_Val(1)
							A_SigTyp = "TR"
						Case "FS"
							A_TrgPnt = Vrb_Val(0)
							A_BakInc = Vrb_Val(1)
							A_BkPInW = Vrb_Val(2)
							A_SigTyp = "TR"
						Case "HV"
							A_BakNth = Vrb_Val(0)
							A_BakEst = Vrb_Val(1)
						Case "SD"
							A_BakNth = Vrb_Val(0)
							A_BakEst = Vrb_Val(1)
							A_BakElv = Vrb_Val(2)
							' The row written for a slope-distance line depends on the line before
							' it. After BS, an azimuth row is written with the backsight name in
							' the target column. After FS or SS, an angle-right row is written.
							' After any other keyword, no row is written.
							Select Case A_LstSig
								Case "BS"
									AddRecord("T", A_StnNam, A_SigTyp, "AZ", "", _
											  A_BakNth, A_BakEst, A_BakElv, A_BkPInc, _
											  A_BakInc, A_BkPNam, "", "", "", _
											  A_BkPInW)
								Case "FS"
									AddRecord("T", A_StnNam, A_SigTyp, "AR", A_BkPNam, _
											  A_BakNth, A_BakEst, A_BakElv, A_BkPInc, _
											  A_BakInc, A_TrgPnt, A_BkPNth, A_BkPEst, A_BkPElv, _
											  A_BkPInW)
								Case "SS"
									AddRecord("T", A_StnNam, A_SigTyp, "AR", A_BkPNam, _
											  A_BakNth, A_BakEst, A_BakElv, A_BkPInc, _
											  A_BakInc, A_TrgPnt, A_BkPNth, A_BkPEst, A_BkPElv, _
											  A_BkPInW)
							End Select
							' The point values are cleared after each SD or XYZ line so they do
							' not leak into the next record.
							A_BkPNth = ""
							A_BkPEst = ""
							A_BkPElv = ""
							A_BkPInW = ""
						Case "SS"
							A_TrgPnt = Vrb_Val(0)
							A_BakInc = Vrb_Val(1)
							A_BkPInW = Vrb_Val(2)
							A_SigTyp = "SS"
						Case "STN"
							A_TrgPnt = Vrb_Val(0)
							A_BkPInc = Vrb_Val(1)
							A_BkPInW = Vrb_Val(2)
							' A station line sets the target and the station to the same name, so
							' a following XYZ line can write that station as a point.
							A_StnNam = A_TrgPnt
						Case "XYZ"
							' Coordinates arrive east, north, elevation but are stored in the
							' grid's north, east, elevation order, and a point row is added only
							' when XYZ directly follows STN.
							A_BkPEst = Vrb_Val(0)
							A_BkPNth = Vrb_Val(1)
							A_BkPElv = Vrb_Val(2)
							If A_LstSig = "STN" Then
								AddRecord("T", "", "SP", "", "", "", "", _
										  "", "", "", A_TrgPnt, A_BkPNth, _
										  A_BkPEst, A_BkPElv, A_BkPInW)
							End If
							A_BkPNth = ""
							A_BkPEst = ""
							A_BkPElv = ""
							A_BkPInW = ""
					End Select
					' A_LstSig keeps the type upper-cased, so the SD and XYZ checks match it
					' whatever its case in the file.
					A_LstSig = UCase(Vrb_Typ)
				Loop Until EOF(1)
				Finally
				FileClose(1)
				End Try


			Case "LUP"
				WrkGrd.Rows.Clear()

				' The binary reader uses its default encoding, so each ReadChars count equals a
				' byte count only while the text is single-byte.
				Using File As New BinaryReader(System.IO.File.Open(FilNam, FileMode.Open, FileAccess.Read))

					Dim OrgPnt As String
					Dim OrgShT As String
					Dim OrgLnT As String
					Dim OrgPdc As String
					Dim OrgAtc As String
					Dim OrgTSc As String
					Dim OrgElv As String
					Dim OrgNth As String
					Dim OrgEst As String
					Dim OrgLyr As String
					Dim OrgTZe As String
					Dim OrgTAz As String
					Dim OrgHir As String
					Dim OrgDes As String

					Dim Res_0 = New String(File.ReadChars(10))
					Dim Version = New String(File.ReadChars(6))
					' Only version "3.0" is parsed; any other version leaves the grid empty.
					If Version.Trim = "3.0" Then
						Dim Num_IJ As Int16 = File.ReadInt16		'Total number of job records
						' The header blocks are skipped by size: 40 characters plus 46 bytes, then
						' a counted list of 20-byte entries, one Int16, and a counted list of
						' 18-byte entries. Each For bound is evaluated once, so each count is read
						' only once.
						Dim Res_1 = New String(File.ReadChars(40))	'Reserved data
						Dim Res_2 = File.ReadBytes(46)				' additional entries for reserved data
						For I As Int16 = 0 To File.ReadInt16 - 1	'User defined variables
							Dim Res_3 = File.ReadBytes(20)
						Next
						Dim Num_RD As Int16 = File.ReadInt16		'keepup for Windows CE compatibility
						For I As Int32 = 0 To File.ReadInt16 - 1	'Layer definitions
							Dim Res_4 = File.ReadBytes(18)
						Next
						' Each point record has fixed-size fields followed by a description whose
						' length in characters is given by the Int16 just before it.
						For J As Int16 = 1 To Num_IJ
							Dim PtNam = New String(File.ReadChars(8)) 'Point name
							Dim PtTyp As Int16 = File.ReadInt16 'Point type
							Dim PtLyr = New String(File.ReadChars(8)) 'Layer name
							Dim PtEst As Double = File.ReadDouble 'Easting
							Dim PtNth As Double = File.ReadDouble 'Northing
							Dim PtElv As Single = File.ReadSingle 'Elevation
							Dim Res_5 As Int16 = File.ReadInt16
							Dim Res_6 As Int16 = File.ReadInt16
							Dim Res_7 As Int16 = File.ReadInt16
							Dim Res_8 As Int16 = File.ReadInt16
							Dim Res_9 As Int16 = File.ReadInt16
							Dim OS_PDC = New String(File.ReadChars(8))	'Point description code
							Dim OS_LNT = New String(File.ReadChars(1))	'Line type
							Dim OS_ATC = New String(File.ReadChars(7))	'Alternate turn angle condition
							Dim OS_ATV = New String(File.ReadChars(7))	'Alternate turned value
							Dim OS_HIR As Single = File.ReadSingle
							Dim OS_HAI As Single = File.ReadSingle
							Dim OS_VAI As Single = File.ReadSingle
							Dim OS_PKN As Int16 = File.ReadInt16
							Dim OS_DES = New String(File.ReadChars(OS_PKN))
							' Only point types below 3 are written, with type 1 giving TR and
							' every other accepted type giving SS.
							If PtTyp < 3 Then
								' Store Work
								OrgPnt = PtNam.Trim
								OrgShT = IIf(PtTyp = 1, "TR", "SS")
								OrgLnT = ""
								Select Case OS_LNT
									Case "A"
										OrgLnT = "AZ"
									Case "F"
										OrgLnT = "AR"
									Case "N"
										OrgLnT = "AL"
									Case "R"
										OrgLnT = "DR"
									Case "L"
										OrgLnT = "DL"
									' A "B" line type takes its quadrant from the first character
									' of OS_ATC using the mapping below. That character is then
									' replaced by a space, so the remaining six digits form the
									' angle.
									Case "B"
										Select Case OS_ATC.Substring(0, 1)
											Case "9" : OrgLnT = "NE"
											Case "3" : OrgLnT = "SE"
											Case "1" : OrgLnT = "SW"
											Case "7" : OrgLnT = "NW"
										End Select
										OS_ATC = " " & OS_ATC.Substring(1, 6)
								End Select
								OrgPdc = OS_PDC.Trim
								' A seven-character field is split after three characters: "
								' 123456" becomes " 12.3456", and the Trim at the AddRecord call
								' gives "12.3456".
								OrgAtc = OS_ATC.Substring(0, 3) & "." & OS_ATC.Substring(3, 4)
								OrgTSc = OS_ATV.Substring(0, 3) & "." & OS_ATV.Substring(3, 4)
								' These variable names do not match the fields they hold; what
								' matters is the AddRecord argument position each one fills.
								OrgElv = OS_HIR.ToString
								OrgNth = OS_HAI.ToString
								OrgEst = OS_VAI.ToString
								OrgLyr = PtLyr.Trim
								OrgTZe = PtEst.ToString
								OrgTAz = PtNth.ToString
								OrgHir = PtElv.ToString
								OrgDes = OS_DES.Trim
								' Write Work to grid
								AddRecord("T", OrgPnt, OrgShT, OrgLnT, OrgPdc, OrgAtc.Trim, OrgTSc.Trim, _
										  OrgElv, OrgNth, OrgEst, OrgLyr, OrgTZe, OrgTAz, OrgHir, OrgDes)
							End If
						Next
					End If
					File.Close()
				End Using

			Case "PRJ"

				Dim CurTyp As String = ""
				Dim Lin_ As String = ""
				Dim Fld As String
				Dim Val As String
				Dim OrgPnt As String = ""
				Dim LnExOS As String = ""
				Dim LnTYpOS As String = ""
				Dim OrgBak As String = ""
				Dim OrgTaz As String = ""
				Dim OrgTze As String = ""
				Dim OrgTsc As String = ""
				Dim OrgHir As String = ""
				Dim OrgShr As String = ""
				Dim OrgTgt As String = ""
				Dim OrgNth As String = ""
				Dim OrgEst As String = ""
				Dim OrgElv As String = ""
				Dim OrgDes As String = ""
				' Adds the record of the block gathered since the last AC line.
				Dim AddBlock As Action = Sub()
					If LnExOS = "SP" Then
						AddRecord("T", "", LnExOS, "", "", "", _
								  "", "", "", "", _
								  OrgTgt, OrgNth, OrgEst, OrgElv, OrgDes)
					Else
						AddRecord("T", OrgPnt, LnExOS, LnTYpOS, OrgBak, OrgTaz, OrgTze, _
								  OrgTsc, OrgHir, OrgShr, OrgTgt, OrgNth, OrgEst, OrgElv, OrgDes)
					End If
				End Sub

				FileOpen(1, FilNam, OpenMode.Input)
				Try
				Do
					' The line is read with fixed file number 1 and closed in Finally. Its first
					' two characters, upper-cased, form the field tag.
					Dim Lin As String = LineInput(1).Trim
					Fld = UCase(Mid(Lin, 1, 2))
					' Values begin at the fourth character. A trimmed line shorter than four
					' characters gives an empty value.
					Val = Mid(Lin, 4)
					Select Case Fld
						Case "AC"
							' A record is written when the next AC line starts another block, or at
							' the end of the file. Each AC flushes the values gathered since the previous AC.
							If GenStrings.IsValid(Lin_) Then
								If Lin_ = "OS" OrElse
									Lin_ = "SS" OrElse
									Lin_ = "BS" Then
									AddBlock()
									' Coordinates and description are cleared after each flush so
									' that a block without them does not inherit the previous
									' block's values. The station name, angles and heights carry
									' forward.
									OrgNth = ""
									OrgEst = ""
									OrgElv = ""
									OrgDes = ""
								ElseIf Lin_ = "PR" Then
								End If
							End If
							CurTyp = Val
							' Any other block type keeps the previous row type, and such blocks
							' are never flushed because only OS, SS and BS trigger AddBlock.
							Select Case CurTyp
								Case "OS" : LnExOS = "SP"
								Case "BS" : LnExOS = "SP"
								Case "SS" : LnExOS = "SS"
							End Select
							Lin_ = CurTyp
						Case "DS"
							OrgTsc = Val
						Case "HZ"
							OrgTaz = Val
							LnTYpOS = "AR"
						Case "IH"
							OrgHir = Val
						Case "PD"
							OrgDes = Val
						Case "PN"
							Select Case CurTyp
								' In an OS block, the point name becomes both the station and the
								' target, so later SS blocks are recorded from that station; in a
								' BS block it also becomes the backsight name.
								Case "OS"
									OrgTgt = Val
									OrgPnt = Val
								Case "SS"
									OrgTgt = Val
								Case "BS"
									OrgBak = Val
									OrgTgt = Val
							End Select
						Case "SH"
							OrgShr = Val
						Case "VT"
							OrgTze = Val
						Case "XC", "XX"
							OrgEst = Val
						Case "YC", "YY"
							OrgNth = Val
						Case "ZC", "ZZ"
							OrgElv = Val
					End Select
				Loop Until EOF(1)
				' The last block has no AC line after it, so it is written here.
				If Lin_ = "OS" OrElse Lin_ = "SS" OrElse Lin_ = "BS" Then AddBlock()
				Finally
				FileClose(1)
				End Try

			Case "RW5"
				Dim RowIdx As Integer = 0
				' DatVal holds the current record's values under the DatKey names, and PntLst
				' holds point names already written so that duplicates can be detected.
				Dim RecTyp As New List(Of String)({"BK", "OC", "SP", "TR", "SS", "FD", "FR", "BD", "BR", "LS"})
				Dim DatKey As New List(Of String)({"OP", "PC", "AT", "BP", "HA", "VA", "SD", "HI", "HR", "PT", "NC", "EC", "EL", "DE"})
				Dim DatVal As New Dictionary(Of String, String)
				Dim PntLst As New List(Of String)
				For Each Key As String In DatKey
					DatVal.Add(Key, "")
				Next
				Using File As New StreamReader(FilNam, Encoding.Default)
					While File.Peek >= 0
						Dim Ln As String = File.ReadLine.Trim
						If GenStrings.IsValid(Ln) Then
							Dim Flds As New List(Of String)(Ln.Split(","))
							' Fields are parsed only for known record types, or for comment lines
							' that contain both OP and FP fields. Each field is a two-character
							' key followed by its value, so "OP1" gives key "OP" with value "1",
							' and "N 5000" gives key "N " with value "5000".
							If RecTyp.Contains(Flds(0)) Or (Ln.StartsWith("--") AndAlso Ln.Contains(",OP") AndAlso Ln.Contains(",FP")) Then
								For J As Integer = 1 To Flds.Count - 1
									Dim FldKey As String = Flds(J).Substring(0, 2)
									Dim FldVal As String = Flds(J).Substring(2)
									Select Case FldKey
										Case "PN"
											DatVal("PT") = FldVal
										Case "N "
											DatVal("NC") = FldVal
										Case "E "
											DatVal("EC") = FldVal
										Case "HD"
											' A horizontal distance is stored as the slope
											' distance with the vertical angle forced to 90
											' degrees.
											DatVal("SD") = FldVal
											DatVal("VA") = "90.0000"
										Case "FP"
											DatVal("PT") = FldVal
										Case "AZ", "AL", "AR", "DL", "DR"
											DatVal("AT") = FldKey
											DatVal("HA") = FldVal
										Case "BR"
											' A bearing such as "N45.3000E" gives the type "NE"
											' and the angle "45.3000".
											DatVal("AT") = FldVal.Substring(0, 1) & FldVal.Substring(FldVal.Length - 1, 1)
											DatVal("HA") = FldVal.Substring(1, FldVal.Length - 2)
										Case "ZE"
											DatVal("VA") = FldVal
										Case "VA"
											' The vertical angle always carries a sign: "12.3456"
											' becomes "+12.3456".
											DatVal("VA") = IIf(FldVal.StartsWith("-"), FldVal, "+" & FldVal)
										Case "--"
											DatVal("DE") = FldVal
										Case Else
											' Unlisted keys are stored only if they are already
											' DatVal keys; others are ignored.
											If DatVal.ContainsKey(FldKey) Then
												DatVal(FldKey) = FldVal
											End If
									End Select
								Next
							End If
							Select Case Flds(0).Substring(0, 2)
								Case "SP"
									WrkGrd.Rows.Add(True, "", "SP", "", _
													"", "", "", "", _
													"", "", DatVal("PT"), DatVal("NC"), _
													DatVal("EC"), DatVal("EL"), _
													"", "", "", DatVal("DE"))
									PntLst.Add(DatVal("PT"))
								Case "TR", "SS"
									WrkGrd.Rows.Add(True, DatVal("OP"), Flds(0), DatVal("AT"), DatVal("BP"), _
													DatVal("HA"), DatVal("VA"), DatVal("SD"), _
													DatVal("HI"), DatVal("HR"), DatVal("PT"), _
													"", "", "", "", "", "", DatVal("DE"))
									PntLst.Add(DatVal("PT"))
								Case "BD", "FD", "BR", "FR"
									' Rows.Add returns the new row index, which is used to grey
									' out these rows. The rows are added unchecked.
									RowIdx = WrkGrd.Rows.Add(False, DatVal("OP"), Flds(0), DatVal("AT"), DatVal("BP"), _
															 DatVal("HA"), DatVal("VA"), DatVal("SD"), _
															 DatVal("HI"), DatVal("HR"), DatVal("PT"), _
															 "", "", "", "", "", "", DatVal("DE"))
									For C As Integer = 1 To WrkGrd.ColumnCount - 1
										WrkGrd.Item(C, RowIdx).Style.ForeColor = Color.FromArgb(255, 192, 192, 192)
									Next
								Case "--"
									Dim Found As Boolean = False
									' A comment line with OP and FP for a point not yet written
									' becomes a checked red row, with its record type taken from
									' the first field minus "--". Any other comment line becomes
									' an unchecked row holding the comment text, visible only
									' while ShoCom is checked.
									If Ln.Contains(",OP") AndAlso Ln.Contains(",FP") AndAlso Not PntLst.Contains(DatVal("PT")) Then
										PntLst.Add(DatVal("PT"))
										Found = True
									End If
									If Found Then
										RowIdx = WrkGrd.Rows.Add(True, DatVal("OP"), Flds(0).Replace("--", ""), DatVal("AT"), DatVal("BP"), _
																 DatVal("HA"), DatVal("VA"), DatVal("SD"), _
																 DatVal("HI"), DatVal("HR"), DatVal("PT"), _
																 "", "", "", "", "", "", DatVal("DE"))
										For C As Integer = 1 To WrkGrd.ColumnCount - 1
											WrkGrd.Item(C, RowIdx).Style.ForeColor = Color.FromArgb(255, 255, 0, 0)
										Next
									Else
										RowIdx = WrkGrd.Rows.Add(False, "", "--", "", _
																 "", "", "", "", _
																 "", "", "", "", _
																 "", "", _
																 "", "", "", Ln.Replace("--", ""))
										WrkGrd.Rows(RowIdx).Visible = ShoCom.Checked
									End If
							End Select
							' After each line, every value except OP, BP, HI and HR is cleared;
							' those four carry forward to later records.
							Dim KeepKey As New List(Of String)({"OP", "BP", "HI", "HR"})
							For Each KeyItm As String In DatKey
								If Not KeepKey.Contains(KeyItm) Then
									DatVal(KeyItm) = ""
								End If
							Next
						End If
					End While
					File.Close()
				End Using

			Case "SDR"
				Dim BakPnt As String = ""
				Dim OrgCmd As New List(Of String)
				Using File As New StreamReader(FilNam, Encoding.Default)
					Dim CurRec As String = File.ReadLine.Trim
					If CurRec.StartsWith("00NMSDR") Then
						' The header starts with "00NMSDR", and characters 4 to 8 give the
						' variant, for example "SDR33".
						Dim SdrTyp = CurRec.Substring(4, 5)
						Select Case SdrTyp
							Case "SDR22"
								' BaTZi and InsHt stay 0 until a 02 or 03 record sets them, and
								' they are copied into every later observation row.
								Dim BaTZi As Double
								Dim InsHt As Double
								While File.Peek >= 0
									CurRec = File.ReadLine.Trim
									Dim RecTyp = CurRec.Substring(0, 2)
									Select Case RecTyp
										' SDR22 records use fixed columns: four-character point
										' names and ten-character numbers.
										Case "02" : BaTZi = ToDouble(CurRec.Substring(38, 10).Trim)
										Case "03" : InsHt = ToDouble(CurRec.Substring(4).Trim)
										Case "07" : BakPnt = CurRec.Substring(8, 4).Trim
										Case "08"
											Dim TrgPnt = CurRec.Substring(4, 4).Trim
											Dim TrgBPl = ToDouble(CurRec.Substring(8, 10).Trim)
											Dim TrgBEs = ToDouble(CurRec.Substring(18, 10).Trim)
											Dim TrgBEl = ToDouble(CurRec.Substring(28, 10).Trim)
											Dim TrgBSB = CurRec.Substring(38).Trim
											' OrgCmd is shared by point and observation rows, so
											' once a name appears in either kind of row, any later
											' row with that name is skipped.
											If Not OrgCmd.Contains(TrgPnt) Then
												' The second coordinate parsed from the record goes
												' into the column before the first one, so the
												' file's order is swapped in the grid.
												WrkGrd.Rows.Add(True, "", "SP", "", _
																"", "", "", "", _
																"", "", TrgPnt, TrgBEs, _
																TrgBPl, TrgBEl, _
																"", "", "", TrgBSB)
												OrgCmd.Add(TrgPnt)
											End If
										Case "09"
											Dim StnPnt = CurRec.Substring(4, 4).Trim
											' Both angles are converted by Dec2Dms before they are
											' stored.
											Dim TrgTz1 = Dec2Dms(ToDouble(CurRec.Substring(32, 10).Trim), 0)
											Dim TrgTz2 = Dec2Dms(ToDouble(CurRec.Substring(22, 10).Trim), 0)
											Dim TrgTSD = ToDouble(CurRec.Substring(12, 10).Trim)
											Dim TrgHiR = CurRec.Substring(42).Trim
											Dim TrgPin = CurRec.Substring(8, 4).Trim
											If Not OrgCmd.Contains(TrgPin) Then
												WrkGrd.Rows.Add(True, StnPnt, "SS", "AR", BakPnt, _
																TrgTz1, TrgTz2, TrgTSD, _
																BaTZi, InsHt, _
																TrgPin, "", "", "", "", "", "", TrgHiR)
												OrgCmd.Add(TrgPin)
											End If
									End Select
								End While
							Case "SDR33"
								Dim BaTZi As Double
								Dim InsHt As Double
								While File.Peek >= 0
									CurRec = File.ReadLine.Trim
									Dim RecTyp = CurRec.Substring(0, 2)
									Select Case RecTyp
										' SDR33 uses the same record logic as SDR22, but with
										' 16-character names and numbers at wider fixed offsets.
										Case "02" : BaTZi = ToDouble(CurRec.Substring(68, 16).Trim)
										Case "03" : InsHt = ToDouble(CurRec.Substring(4).Trim)
										Case "07" : BakPnt = CurRec.Substring(20, 16).Trim
										Case "08"
											Dim TrgPnt = CurRec.Substring(4, 16).Trim
											Dim TrgBPl = ToDouble(CurRec.Substring(20, 16).Trim)
											Dim TrgBEs = ToDouble(CurRec.Substring(36, 16).Trim)
											Dim TrgBEl = ToDouble(CurRec.Substring(52, 16).Trim)
											Dim TrgBSB = CurRec.Substring(68).Trim
											If Not OrgCmd.Contains(TrgPnt) Then
												WrkGrd.Rows.Add(True, "", "SP", "", "", "", "", "", _
																"", "", TrgPnt, TrgBEs, TrgBPl, TrgBEl, _
																"", "", "", TrgBSB)
												OrgCmd.Add(TrgPnt)
											End If
										Case "09"
											Dim StnPnt = CurRec.Substring(4, 16).Trim
											Dim TrgTz1 = Dec2Dms(ToDouble(CurRec.Substring(68, 16).Trim), 0)
											Dim TrgTz2 = Dec2Dms(ToDouble(CurRec.Substring(52, 16).Trim), 0)
											Dim TrgTSD = ToDouble(CurRec.Substring(36, 16).Trim)
											Dim TrgHiR = CurRec.Substring(84).Trim
											Dim TrgPin = CurRec.Substring(20, 16).Trim
											If Not OrgCmd.Contains(TrgPin) Then
												WrkGrd.Rows.Add(True, StnPnt, "SS", "AR", BakPnt, _
																TrgTz1, TrgTz2, TrgTSD, _
																BaTZi, InsHt, _
																TrgPin, "", "", "", "", "", "", TrgHiR)
												OrgCmd.Add(TrgPin)
											End If
									End Select
								End While
						End Select
					End If
					File.Close()
				End Using
		End Select

        SupExtEditor.EchoString(SupExtEditor.ActEdt, "DS> Reading Raw Data File ... Done.", True)

        ' Every column except the last sizes to its contents, and the last fills the remaining
        ' width. The resize runs once, after all rows exist.
        For C As Int16 = 0 To WrkGrd.ColumnCount - 2
            WrkGrd.Columns(C).AutoSizeMode = DataGridViewAutoSizeColumnMode.AllCells
        Next
        WrkGrd.Columns(WrkGrd.ColumnCount - 1).AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill

        WrkGrd.AutoSizeRowsMode = DataGridViewAutoSizeRowsMode.AllCells
        WrkGrd.AutoResizeColumns()
        WrkGrd.AutoResizeRows()

        WrkGrd.ResumeLayout()

        WrkGrd.Enabled = True
        Me.Cursor = Cursors.Default

        ' DoEvents lets the grid and the restored cursor repaint before control returns.
        DoEvents()

    End Sub

#End Region

End Class
