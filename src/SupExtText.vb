' Converts and inspects text entities in a drawing database. It computes the corner rectangles of
' MTEXT and TEXT, reads, evaluates and attaches MTEXT fields, and explodes MTEXT into TEXT
' entities or font-outline polylines. It also arranges groups of texts into a grid or into
' clusters. TEXT is usually handled by converting it with ToMtext and reusing the MTEXT routines,
' as Boundary does. ToPolylines hands the MTEXT rotation to its fragment callback through the
' module field CurMtxRot, so that field must be set before ExplodeFragments runs. The "TEXT" entry
' of the ACAD_FIELD extension dictionary is the field that SetTextAsField writes and FieldStrings
' and FieldUpdate read.
Imports Teigha.Geometry
Imports Teigha.DatabaseServices
Imports Teigha.Runtime
Imports IntelliCAD.EditorInput
Imports IntelliCAD.ApplicationServices
Imports System.Math
Imports System.Drawing
Imports System.Windows.Forms
Imports DotNetSupp.GenMath
Imports DotNetSupp.GenStrings
Imports DotNetSupp.GenDouble

Public Module SupExtText
  ''' <summary>
  ''' Rotation of the MTEXT being exploded by ToPolylines. FragCallBack reads it for every fragment
  ''' because the callback receives only the fragment and the output list.
  ''' </summary>
  Private CurMtxRot As Double
  ''' <summary>
  ''' Location is first shifted to one reference corner, then three polar steps walk the rectangle.
  ''' The list therefore always holds four points: the reference corner, then the ends of a height
  ''' side, a width side and another height side.
  ''' </summary>
  Public Function Boundary(ByVal MtxObj As Teigha.DatabaseServices.MText) As List(Of Teigha.Geometry.Point3d)
    'Purpose : Return List with four corners of the TEXT boundary
    Boundary = New List(Of Teigha.Geometry.Point3d)
    ' Direction is turned into a plane angle and converted with Math2Azimuth. Every PntPolar step
    ' below adds 90, 180 or 270 to that value.
    Dim TxtAng As Double = Math2Azimuth(MtxObj.Direction.AngleOnPlane(New Plane))
    'Compute the four corner corrdinates
    Dim CrnNow As Point3d
    CrnNow = MtxObj.Location
    ' Each case shifts by the full, half or no ActualHeight and ActualWidth, so every attachment
    ' lands on the corner that attachment 7 (Left/Bottom in Alignment's numbering) already sits
    ' on. Attachment 7 and any value outside 1–9 keep Location unchanged. Example: attachment 5
    ' shifts half the height and half the width.
    Select Case MtxObj.Attachment
      Case 1 : CrnNow = PntPolar(CrnNow, TxtAng + 90, MtxObj.ActualHeight, Double.MinValue)
      Case 2 : CrnNow = PntPolar(CrnNow, TxtAng + 90, MtxObj.ActualHeight, Double.MinValue) : CrnNow = PntPolar(CrnNow, TxtAng + 180, MtxObj.ActualWidth * 0.5, Double.MinValue)
      Case 3 : CrnNow = PntPolar(CrnNow, TxtAng + 90, MtxObj.ActualHeight, Double.MinValue) : CrnNow = PntPolar(CrnNow, TxtAng + 180, MtxObj.ActualWidth, Double.MinValue)
      Case 4 : CrnNow = PntPolar(CrnNow, TxtAng + 90, MtxObj.ActualHeight * 0.5, Double.MinValue)
      Case 5 : CrnNow = PntPolar(CrnNow, TxtAng + 90, MtxObj.ActualHeight * 0.5, Double.MinValue) : CrnNow = PntPolar(CrnNow, TxtAng + 180, MtxObj.ActualWidth * 0.5, Double.MinValue)
      Case 6 : CrnNow = PntPolar(CrnNow, TxtAng + 90, MtxObj.ActualHeight * 0.5, Double.MinValue) : CrnNow = PntPolar(CrnNow, TxtAng + 180, MtxObj.ActualWidth, Double.MinValue)
      Case 8 : CrnNow = PntPolar(CrnNow, TxtAng + 180, MtxObj.ActualWidth * 0.5, Double.MinValue)
      Case 9 : CrnNow = PntPolar(CrnNow, TxtAng + 180, MtxObj.ActualWidth, Double.MinValue)
    End Select
    Boundary.Add(CrnNow)
    ' Goes against the +90 offset by ActualHeight, then along the text direction by ActualWidth,
    ' then back by ActualHeight, giving the other three corners.
    CrnNow = PntPolar(CrnNow, TxtAng + 270.0, MtxObj.ActualHeight, Double.MinValue)
    Boundary.Add(CrnNow)
    CrnNow = PntPolar(CrnNow, TxtAng, MtxObj.ActualWidth, Double.MinValue)
    Boundary.Add(CrnNow)
    CrnNow = PntPolar(CrnNow, TxtAng + 90.0, MtxObj.ActualHeight, Double.MinValue)
    Boundary.Add(CrnNow)
  End Function
  ''' <summary>
  ''' Reads the parent field stored under "TEXT" in the entity's ACAD_FIELD extension dictionary and
  ''' returns the field code of each of its children. When HasFields is False, the list comes back
  ''' empty.
  ''' </summary>
  Public Function FieldStrings(ByVal MtxObj As Teigha.DatabaseServices.MText) As List(Of String)
    'Purpose : Return the fields for the given MTEXT
    FieldStrings = New List(Of String)
    If MtxObj.HasFields = True Then
      Dim DctObj As ObjectId = MtxObj.ExtensionDictionary
      Dim DctOid As ObjectId = DirectCast(DctObj.GetObject(OpenMode.ForRead), DBDictionary).GetAt("ACAD_FIELD")
      DctOid = DirectCast(DctOid.GetObject(OpenMode.ForRead), DBDictionary).GetAt("TEXT")
      Dim Fld As Field = DctOid.GetObject(OpenMode.ForRead)

      ' Only the children's codes are collected; the parent's own code is not added. Each child is
      ' disposed right after its code is read.
      Dim FldLst() As Field = Fld.GetChildren
      For Each Fld In FldLst
        FieldStrings.Add(Fld.GetFieldCode)
        Fld.Dispose()
      Next
    End If
  End Function
	''' <summary>
	''' Re-evaluates an entity's fields, children first, so the parent, evaluated last, is built
	''' from their fresh values. The entity is hidden during the update and set visible afterwards,
	''' whatever its earlier Visible value was.
	''' </summary>
	Public Sub FieldUpdate(ByVal UpdEnt As Teigha.DatabaseServices.Entity)
    'Purpose : Update ACAD fields
    'Disable
    UpdEnt.Visible = False
    'Update
		Using XtdDic As DBDictionary = UpdEnt.ExtensionDictionary.GetObject(OpenMode.ForRead)
			Dim DicOid As ObjectId = XtdDic.GetAt("ACAD_FIELD")
			Using Dic As DBDictionary = DicOid.GetObject(OpenMode.ForRead)
				Dim FldOid As ObjectId = Dic.GetAt("TEXT")
				' The parent is opened for write because Evaluate stores its result in the field
				' object.
				Using Fld As Field = FldOid.GetObject(OpenMode.ForWrite)
					Dim CldLst() As Field = Fld.GetChildren
					For Each CldFld As Field In CldLst
						CldFld.Evaluate()
						CldFld.Dispose()
					Next
					Fld.Evaluate()
				End Using
			End Using
		End Using

		'Enable
		UpdEnt.Visible = True
  End Sub
  'MTEXT & DBTEXT ROUTINES
  Public Function FontPrefix(ByVal FntNam As String, ByVal FntBld As Boolean, ByVal FntIta As Boolean) As String
    'Purpose : Return MTEXT prefix
    Return "\f" & FntNam & "|b" & IIf(FntBld = True, 1, 0) & "|i" & IIf(FntIta = True, 1, 0) & ";"
  End Function
  ''' <summary>
  ''' Strings that GenStrings.IsValid rejects leave the contents untouched. RTF is recognised by
  ''' "\RTF" within the first five characters, upper-cased: "{\rtf1..." matches. A string of five
  ''' characters or fewer is always set as plain contents.
  ''' </summary>
  Public Sub SetContents(ByVal MtxObj As Teigha.DatabaseServices.MText, ByVal ConStr As String)
    'Purpose : Set MTEXT contents
    If GenStrings.IsValid(ConStr) = False Then Exit Sub
    'Check for RTF-Contents
    Dim ConRtf As Boolean = False
    If ConStr.Length > 5 AndAlso ConStr.Substring(0, 5).ToUpper.Contains("\RTF") = True Then ConRtf = True
    If ConRtf = True Then
      MtxObj.SetContentsRtf(ConStr)
    Else
      MtxObj.Contents = ConStr
    End If
  End Sub
  ''' <summary>
  ''' Builds a parent field whose code refers to child index 0 and attaches the field built from
  ''' FldStr as that child. It stores the parent on the MTEXT under "TEXT", the key FieldStrings and
  ''' FieldUpdate read.
  ''' </summary>
  Public Sub SetTextAsField(ByVal MtxObj As Teigha.DatabaseServices.MText, ByVal FldStr As String)
    'Purpose : Convert MTEXT to Field Containing Text
    Using PrvFld As New Field("%<\_FldIdx 0>%", True)
      Using TxtFld As New Field(FldStr, False)
        ' Both fields are added to ActDbs before they are linked and attached. The Using blocks
        ' dispose both managed wrappers on exit.
        ActDbs.AddDBObject(PrvFld)
        ActDbs.AddDBObject(TxtFld)
        Dim FldChd As FieldCodeWithChildren = PrvFld.GetFieldCodeWithChildren
        ' Index 0 matches the "\_FldIdx 0" placeholder in the parent code.
        FldChd.Add(0, TxtFld)
        PrvFld.SetFieldCodeWithChildren(CType(128, FieldCodeFlags), FldChd)
        PrvFld.EvaluationOption = CType(63, Teigha.DatabaseServices.FieldEvaluationOptions)
        TxtFld.EvaluationOption = CType(63, Teigha.DatabaseServices.FieldEvaluationOptions)
        MtxObj.SetField("TEXT", PrvFld)    'Order must be this
        ' The child is evaluated before the parent so the parent's evaluation picks up the child's
        ' value.
        TxtFld.Evaluate(32, ActDbs)
        PrvFld.Evaluate(32, ActDbs)
      End Using
    End Using
  End Sub
  ''' <summary>
  ''' Explode puts the MTEXT's pieces in MtxLst, and only DBText pieces are returned; anything else
  ''' in the collection is dropped. The returned entities are new objects that are not added to any
  ''' database here.
  ''' </summary>
  Public Function ToText(ByVal MtxObj As Teigha.DatabaseServices.MText) As List(Of Teigha.DatabaseServices.DBText)
    'Purpose : Convert MTEXT to (vector) TEXT's
    ToText = New Generic.List(Of Teigha.DatabaseServices.DBText)
    Dim MtxLst As New Teigha.DatabaseServices.DBObjectCollection
    MtxObj.Explode(MtxLst)
    If MtxLst.Count > 0 Then
      For Each MtxEnt As Teigha.DatabaseServices.DBObject In MtxLst
        If TypeOf (MtxEnt) Is Teigha.DatabaseServices.DBText Then
          ToText.Add(DirectCast(MtxEnt, Teigha.DatabaseServices.DBText))
        End If
      Next
    End If
  End Function
  ''' <summary>
  ''' The Extension attribute lets this be called as MtxObj.ToPolylines(). FragCallBack converts
  ''' each fragment and appends its polylines to the list passed as the callback data.
  ''' </summary>
  <Extension()>
  Public Function ToPolylines(ByVal MtxObj As Teigha.DatabaseServices.MText) As List(Of Teigha.DatabaseServices.Polyline)
    'Purpose : Convert MTEXT to POLYLINE's
    ToPolylines = New List(Of Teigha.DatabaseServices.Polyline)
    ' Set before ExplodeFragments because the callback reads it for each fragment.
    CurMtxRot = MtxObj.Rotation
    MtxObj.ExplodeFragments(AddressOf FragCallBack, ToPolylines)
  End Function
  ''' <summary>
  ''' Called once per fragment. It converts the fragment's text to outline polylines with FontPaths,
  ''' using CapsHeight, the extents length and CurMtxRot, and returns Continue so explosion goes on
  ''' to the next fragment.
  ''' </summary>
  Private Function FragCallBack(ByVal MtxFrg As Teigha.DatabaseServices.MTextFragment, ByVal PlnLst As Object) As MTextFragmentCallbackStatus
    'Purpose : Explode callback scubroutine
    Dim FrgAng As Double = MtxFrg.Direction.AngleOnPlane(New Teigha.Geometry.Plane)
    'Get text
    Dim FrgTxt As String = MtxFrg.Text
    ' Field-code text loses its delimiters: "%<abc>%" becomes "abc".
    If FrgTxt.StartsWith("%<") = True AndAlso FrgTxt.EndsWith(">%") = True Then FrgTxt = FrgTxt.Substring(2, FrgTxt.Length - 4)    'Remove leading "%<" & trailing ">%"
    ' Only upper-case "%%D" is replaced here, while ToMtext replaces lower-case "%%d".
    FrgTxt = FrgTxt.Replace("%%D", "°")
    'Compute height
    Dim MtxHit As Double = New Vector2d(MtxFrg.Extents.X, MtxFrg.Extents.Y).Length
    'Explode text to vectors
    Dim PlnOut As List(Of Teigha.DatabaseServices.Polyline) = FontPaths(FrgTxt, MtxFrg.Location, MtxFrg.CapsHeight, MtxHit, CurMtxRot, 7)
    'Add polylines
    PlnLst.AddRange(PlnOut.ToArray)
    'Return
    Return Teigha.DatabaseServices.MTextFragmentCallbackStatus.Continue
  End Function
  ''' <summary>
  ''' Maps the TEXT justification to a code: 1–3 for the Top row, 4–6 for the Middle row and 7–9 for
  ''' any other vertical mode, each row running Left, Center, Right. TextMid counts as 8 only in the
  ''' last row. Combinations not listed, such as TextAlign or TextFit, return 0.
  ''' </summary>
  Public Function Alignment(ByVal TxtObj As Teigha.DatabaseServices.DBText) As Integer
    'Purpose : Text alignment
      'Define
      Select Case TxtObj.VerticalMode
        Case Teigha.DatabaseServices.TextVerticalMode.TextTop
          Select Case TxtObj.HorizontalMode
            Case Teigha.DatabaseServices.TextHorizontalMode.TextLeft : Return 1   'Left/Top
            Case Teigha.DatabaseServices.TextHorizontalMode.TextCenter : Return 2   'Center/Top
            Case Teigha.DatabaseServices.TextHorizontalMode.TextRight : Return 3   'Right/Top
          End Select
        Case Teigha.DatabaseServices.TextVerticalMode.TextVerticalMid
          Select Case TxtObj.HorizontalMode
            Case Teigha.DatabaseServices.TextHorizontalMode.TextLeft : Return 4   'Left/Middle
            Case Teigha.DatabaseServices.TextHorizontalMode.TextCenter : Return 5   'Center/Middle
            Case Teigha.DatabaseServices.TextHorizontalMode.TextRight : Return 6   'Right/Middle
          End Select
        Case Else
          Select Case TxtObj.HorizontalMode
            Case Teigha.DatabaseServices.TextHorizontalMode.TextLeft : Return 7   'Left/Bottom|Baseline
            Case Teigha.DatabaseServices.TextHorizontalMode.TextCenter, Teigha.DatabaseServices.TextHorizontalMode.TextMid : Return 8   'Center/Bottom|Baseline
            Case Teigha.DatabaseServices.TextHorizontalMode.TextRight : Return 9   'Right/Bottom|Baseline
          End Select
      End Select
      'Return
      Return 0
  End Function
  ''' <summary>
  ''' Converts with ToMtext and reuses the MTEXT overload, so the corners follow that conversion,
  ''' including its offset for middle-aligned text. The temporary MTEXT is not added to a database.
  ''' </summary>
  Public Function Boundary(ByVal TxtObj As Teigha.DatabaseServices.DBText) As List(Of Teigha.Geometry.Point3d)
    'Purpose : Corner points of the DBTEXT
    Boundary = New List(Of Teigha.Geometry.Point3d)
    Return Boundary(ToMtext(TxtObj))
  End Function
  ''' <summary>
  ''' Builds an MTEXT matching the TEXT's color, layer, style and height, with its direction built
  ''' from Rotation (radians, so Cos and Sin apply directly). Width 0 gives a single unwrapped line.
  ''' Attachment and Location are then chosen from the TEXT justification.
  ''' </summary>
  <Extension()>
  Public Function ToMtext(ByVal TxtObj As Teigha.DatabaseServices.DBText) As Teigha.DatabaseServices.MText
    'Purpose : Convert TEXT to MTEXT
    ToMtext = New Teigha.DatabaseServices.MText
    ToMtext.Color = TxtObj.Color
    ' Only lower-case "%%d" is replaced.
    ToMtext.Contents = TxtObj.TextString.Replace("%%d", "°")    'Normalize (AutoCAD) degrees
    ToMtext.Layer = TxtObj.Layer
    ' DBText Position is the anchor only for left/baseline, aligned and fit text. The other cases
    ' switch to AlignmentPoint.
    ToMtext.Location = TxtObj.Position
    Dim TxtAng As Double = TxtObj.Rotation
    Dim TxtDir As Vector3d = New Vector3d(Cos(TxtAng), Sin(TxtAng), 0.0)
    ToMtext.Direction = TxtDir
    ToMtext.TextHeight = TxtObj.Height
    ToMtext.TextStyleId = TxtObj.TextStyleId
    ToMtext.Width = 0.0
    'Compute offset
    Dim TxtOfs As Double = 0.0
    ' In the Top row, every horizontal mode ends with AlignmentPoint as Location because of the
    ' assignment after the inner Select. Modes without a case keep the MTEXT's default attachment.
    Select Case TxtObj.VerticalMode
      Case Teigha.DatabaseServices.TextVerticalMode.TextTop
        Select Case TxtObj.HorizontalMode
          Case Teigha.DatabaseServices.TextHorizontalMode.TextLeft : ToMtext.Attachment = AttachmentPoint.TopLeft : ToMtext.Location = TxtObj.AlignmentPoint 'Left/Top
          Case Teigha.DatabaseServices.TextHorizontalMode.TextCenter : ToMtext.Attachment = AttachmentPoint.TopCenter : ToMtext.Location = TxtObj.AlignmentPoint  'Center/Top
          Case Teigha.DatabaseServices.TextHorizontalMode.TextRight : ToMtext.Attachment = AttachmentPoint.TopRight : ToMtext.Location = TxtObj.AlignmentPoint    'Right/Top
        End Select
        ToMtext.Location = TxtObj.AlignmentPoint
      Case Teigha.DatabaseServices.TextVerticalMode.TextVerticalMid
        Select Case TxtObj.HorizontalMode
          Case Teigha.DatabaseServices.TextHorizontalMode.TextLeft : ToMtext.Attachment = AttachmentPoint.MiddleLeft : ToMtext.Location = TxtObj.AlignmentPoint  'Left/Middle
          Case Teigha.DatabaseServices.TextHorizontalMode.TextCenter : ToMtext.Attachment = AttachmentPoint.MiddleCenter : ToMtext.Location = TxtObj.AlignmentPoint  'Center/Middle
          Case Teigha.DatabaseServices.TextHorizontalMode.TextRight : ToMtext.Attachment = AttachmentPoint.MiddleRight : ToMtext.Location = TxtObj.AlignmentPoint  'Right/Middle
        End Select
        ' Middle-row anchors are later moved by an eighth of ActualHeight. Example: ActualHeight 8
        ' gives TxtOfs -1, a one-unit step opposite to the azimuth+270 direction used below.
        TxtOfs = -ToMtext.ActualHeight * (1.0 / 8.0)    'Compensate for MTextHeight DXF code 46 & ObjArx Bbx Height -> TextHeight = MTextHeight * (4 / 3) / LineSpacing
      Case Else
        Select Case TxtObj.HorizontalMode
          ' Left, Aligned and Fit keep Position as a BottomLeft anchor. TextMid becomes
          ' MiddleCenter on AlignmentPoint even though its vertical mode falls in this row.
          Case Teigha.DatabaseServices.TextHorizontalMode.TextLeft, Teigha.DatabaseServices.TextHorizontalMode.TextAlign, Teigha.DatabaseServices.TextHorizontalMode.TextFit : ToMtext.Attachment = AttachmentPoint.BottomLeft   'Left/Bottom|Baseline
          Case Teigha.DatabaseServices.TextHorizontalMode.TextMid : ToMtext.Attachment = AttachmentPoint.MiddleCenter : ToMtext.Location = TxtObj.AlignmentPoint     'Mid
          Case Teigha.DatabaseServices.TextHorizontalMode.TextCenter : ToMtext.Attachment = AttachmentPoint.BottomCenter : ToMtext.Location = TxtObj.AlignmentPoint     'Center/Bottom|Baseline
          Case Teigha.DatabaseServices.TextHorizontalMode.TextRight : ToMtext.Attachment = AttachmentPoint.BottomRight : ToMtext.Location = TxtObj.AlignmentPoint    'Right/Bottom|Baseline
        End Select
    End Select
    'Add offset
    If TxtOfs <> 0 Then
      ' Applies the offset with the same azimuth convention that Boundary uses, from Direction's
      ' azimuth plus 270.
      Dim VecPnt As Point3d = ToMtext.Location
      Dim VecAng As Double = Math2Azimuth(ToMtext.Direction.AngleOnPlane(New Plane))
      VecPnt = PntPolar(VecPnt, VecAng + 270.0, TxtOfs, Double.MinValue)
      ToMtext.Location = VecPnt
    End If
  End Function
    ''' <summary>
    ''' Two layouts. With LinMth, cells are bounded by straight line pieces in the drawing and
    ''' filled by window selection. Otherwise, the texts themselves are ordered into rows by rounded
    ''' Y and into columns by X. With LinMth it returns Nothing unless at least two distinct
    ''' vertical and two distinct horizontal lines are found.
    ''' </summary>
    Public Function Array2Table(ByVal OidLst As List(Of ObjectId), Optional ByVal LinMth As Boolean = False, Optional ByVal AddRet As Boolean = True) As DataGridView
        'Distribute(Projected) TEXT/MTEXT objects to two-dimensional array & output to Windows DataGridView misrosoft windows form object
        Array2Table = Nothing
        If LinMth = True Then
            Dim HorLst As New List(Of Double)
            Dim VerLst As New List(Of Double)
            For Each TxtOid As ObjectId In OidLst
                ' A piece whose end X values pass FuzzEqual at 0.01 gives a column boundary;
                ' otherwise, one whose Y values pass gives a row boundary. Values are rounded to 6
                ' decimals so near-identical lines count once, and other pieces are ignored.
                Dim TxtSgmLst As List(Of Segment) = Segments(TxtOid.GetObject(OpenMode.ForRead))
                For Each TxtSgm As Segment In TxtSgmLst
                    If FuzzEqual(TxtSgm.BegPnt.X, TxtSgm.EndPnt.X, 0.01) = True Then
                        If HorLst.Contains(RoundTo(TxtSgm.BegPnt.X, 6)) = False Then HorLst.Add(RoundTo(TxtSgm.BegPnt.X, 6))
                    ElseIf FuzzEqual(TxtSgm.BegPnt.Y, TxtSgm.EndPnt.Y, 0.01) = True Then
                        If VerLst.Contains(RoundTo(TxtSgm.BegPnt.Y, 6)) = False Then VerLst.Add(RoundTo(TxtSgm.BegPnt.Y, 6))
                    End If
                Next
            Next
            ' Y values are sorted descending so row 0 is the top band. N distinct X values make
            ' N-1 columns and M distinct Y values make M-1 rows; for example, X lines at 0, 10 and
            ' 25 give two columns.
            If HorLst.Count > 1 AndAlso VerLst.Count > 1 Then
                HorLst.Sort()
                VerLst.Sort()
                VerLst.Reverse()
                Array2Table = New DataGridView
                Array2Table.AllowUserToAddRows = False
                Array2Table.ColumnHeadersVisible = False
                For ColIdx As Integer = 0 To HorLst.Count - 2
                    Array2Table.Columns.Add("_" & ColIdx.ToString, "")
                Next
                Array2Table.Rows.Add(VerLst.Count - 1)
                ' Remembers entities already placed, so a text crossing several cell windows lands
                ' only in the first cell met in row-by-row order.
                Dim TxtLst As New List(Of ObjectId)
                For RowIdx As Integer = 0 To VerLst.Count - 2
                    'Table(Excel) cells are showed in inversed Y-dir
                    For ColIdx As Integer = 0 To HorLst.Count - 2
                        Dim TypLst As New List(Of TypedValue)
                        TypLst.Add(New TypedValue(0, "INSERT,TEXT,MTEXT"))
                        Dim SelFlt As New SelectionFilter(TypLst.ToArray)
                        ' Corner 1 is the left X with the upper Y of the band, and corner 2 is the
                        ' right X with the lower Y. The filter limits the crossing selection to
                        ' block references, TEXT and MTEXT.
                        Dim WndCrnr1 As New Point3d(HorLst.Item(ColIdx + 0), VerLst.Item(RowIdx + 0), 0)
                        Dim WndCrnr2 As New Point3d(HorLst.Item(ColIdx + 1), VerLst.Item(RowIdx + 1), 0)
                        Dim PtrOut As PromptSelectionResult = ActEdt.SelectCrossingWindow(WndCrnr1, WndCrnr2, SelFlt)
                        ' A cell is filled only for this selection status; any other result leaves
                        ' it empty.
                        If PtrOut.Status = 5100 Then
                            'Sort & concatenate
                            Dim AngLst As New List(Of Double)
                            Dim TxtDic As New SortedDictionary(Of Double, String)
                            ' Parts of one cell are joined with a line break when AddRet is True,
                            ' otherwise with a space.
                            Dim CncRet As String = IIf(AddRet = True, vbCrLf, " ")
                            ' Parts of a cell are ordered by distance from its upper-left corner.
                            ' Parts at the same distance are joined in one entry.
                            Dim AddPart As Action(Of Point3d, String) =
                                Sub(PrtPnt, PrtTxt)
                                    Dim PrtKey As Double = Distance(WndCrnr1, PrtPnt, False)
                                    TxtDic.Item(PrtKey) = If(TxtDic.ContainsKey(PrtKey), TxtDic.Item(PrtKey) & CncRet, "") & PrtTxt
                                End Sub
                            For Each TxtOid As ObjectId In PtrOut.Value.GetObjectIds
                                'Check
                                If TxtLst.Contains(TxtOid) = False Then
                                    Dim TxtEnt As Entity = TxtOid.GetObject(OpenMode.ForRead)
                                    ' MTEXT and TEXT are placed by the lower corner of their
                                    ' geometric extents. Block attributes use their own Position,
                                    ' so each attribute of a block is a separate part.
                                    Dim TxtPnt As Point3d = TxtEnt.GeometricExtents.MinPoint
                                    If TypeOf (TxtEnt) Is BlockReference Then
                                        'Block
                                        Dim RefOut As BlockReference = TxtEnt
                                        For Each AtrOid As ObjectId In RefOut.AttributeCollection
                                            Dim AtrRef As AttributeReference = AtrOid.GetObject(OpenMode.ForRead)
                                            AddPart(AtrRef.Position, AtrRef.TextString)
                                            ' Rotations are stored in degrees, and their average
                                            ' becomes the cell's Tag.
                                            AngLst.Add(ToDegrees(AtrRef.Rotation))
                                        Next
                                    ElseIf TypeOf (TxtEnt) Is MText Then
                                        'MTEXT
                                        Dim MtxOut As MText = TxtEnt
                                        AddPart(TxtPnt, MtxOut.Text)
                                        AngLst.Add(ToDegrees(MtxOut.Rotation))
                                    ElseIf TypeOf (TxtEnt) Is DBText Then
                                        'TEXT
                                        Dim TxtOut As DBText = TxtEnt
                                        AddPart(TxtPnt, TxtOut.TextString)
                                        AngLst.Add(ToDegrees(TxtOut.Rotation))
                                    End If
                                    'Add
                                    TxtLst.Add(TxtOid)
                                End If
                            Next
                            ' The SortedDictionary yields the smallest distance first, so the part
                            ' nearest the upper-left corner leads the cell.
                            If TxtDic.Count > 0 Then
                                Dim CncTxt As String = ""
                                For Each KvP As KeyValuePair(Of Double, String) In TxtDic
                                    CncTxt &= IIf(GenStrings.IsValid(CncTxt), CncRet, "")
                                    CncTxt &= KvP.Value
                                Next
                                Array2Table.Item(ColIdx, RowIdx).Value = CncTxt
                                Array2Table.Item(ColIdx, RowIdx).Tag = GenDouble.Average(AngLst)
                            End If
                        End If
                    Next
                Next
            End If

        ElseIf LinMth = False Then
            ' Keys are position strings whose ordinal order is top-to-bottom, then left-to-right.
            Dim TxtDic As New SortedDictionary(Of String, String)
            For Each TxtOid As ObjectId In OidLst
                Dim TxtEnt As Entity = TxtOid.GetObject(OpenMode.ForRead)
                If HasText(TxtEnt) = True Then
                    ' Subtracting Y from 999999999 turns a higher Y into a smaller number. The
                    ' fixed ten-digit format with one decimal makes string order follow numeric
                    ' order. Example: Y 25.34 gives "0999999973.7" and X 10 gives "1000000009.0",
                    ' so the key is "0999999973.7-1000000009.0".
                    Dim TxtYps As String = GenDouble.Subtract(999999999, TxtEnt.GeometricExtents.MinPoint.Y).ToString("0000000000.0")
                    Dim TxtXps As String = GenDouble.Add(999999999, TxtEnt.GeometricExtents.MinPoint.X).ToString("0000000000.0")
                    Dim TxtPos As String = TxtYps & "-" & TxtXps
                    Dim TxtStr As String = GetText(TxtEnt, False)
                    ' A key that matches an earlier one after rounding to 0.1 gets a trailing
                    ' "-" until it is unique, so both texts are kept.
                    While TxtDic.ContainsKey(TxtPos) = True
                        TxtPos &= "-"
                    End While
                    TxtDic.Add(TxtPos, TxtStr)
                End If
            Next
            Array2Table = New DataGridView
            Array2Table.AllowUserToAddRows = False
            Array2Table.ColumnHeadersVisible = False
            Dim RowIdx As Integer = -1
            Dim ColIdx As Integer = -1
            Dim RowVal As String = ""
            ' A key whose Y part equals the previous one continues the row in the next column, and
            ' a new Y part starts a new row at column 0. Columns are added only when a row grows
            ' longer than any earlier one.
            For Each KvP As KeyValuePair(Of String, String) In TxtDic
                ' Item 0 is the Y part. Dashes appended for uniqueness only add empty trailing
                ' entries.
                Dim TxtLst As List(Of String) = New List(Of String)(KvP.Key.Split("-"c))
                Dim NewTxt As String = TxtLst.Item(0)
                If NewTxt = RowVal Then
                    ColIdx += 1
                    If ColIdx > Array2Table.Columns.Count - 1 Then
                        Array2Table.Columns.Add("_" & ColIdx.ToString, "")
                    End If

                Else
                    RowIdx += 1
                    ColIdx = 0
                    If Array2Table.Columns.Count = 0 Then
                        Array2Table.Columns.Add("_" & ColIdx.ToString, "")
                    End If
                    Array2Table.Rows.Add(1)
                End If
                Array2Table.Item(ColIdx, RowIdx).Value = KvP.Value
                RowVal = TxtLst.Item(0)
            Next
        End If
    End Function
    ''' <summary>
    ''' Groups texts whose boxes, lengthened by a clearance, touch directly or through a chain of
    ''' others. Each group is returned ordered top to bottom by centroid Y, and an empty input
    ''' returns an empty list. OidLst must not hold an ID twice, because Dictionary.Add throws on a
    ''' repeated key.
    ''' </summary>
    Public Function MultipleClusters(ByVal OidLst As List(Of ObjectId), Optional ByVal OfsScl As Double = 0.6) As List(Of List(Of ObjectId))
        'Return clusters with non-oberlapping texts
        MultipleClusters = New List(Of List(Of ObjectId))
        If OidLst.Count > 0 Then
            'Compute the cluster with non-overlapping texts
            Dim QrgDic As New Dictionary(Of ObjectId, Quadrangle)
            Dim HgtLst As New List(Of Double)
            For Each EntOid As ObjectId In OidLst
                Dim TxtObj As Entity = EntOid.GetObject(OpenMode.ForRead)
                Dim TxtBnd As New List(Of Point3d)
                ' Only MTEXT and TEXT contribute a box and a height. Other entities get a
                ' Quadrangle built from an empty list and add no height.
                If TypeOf (TxtObj) Is Teigha.DatabaseServices.MText Then
                    Dim MtxObj As Teigha.DatabaseServices.MText = TxtObj
                    HgtLst.Add(MtxObj.TextHeight)
                    TxtBnd = Boundary(MtxObj)
                ElseIf TypeOf (TxtObj) Is Teigha.DatabaseServices.DBText Then
                    Dim DtxObj As Teigha.DatabaseServices.DBText = TxtObj
                    HgtLst.Add(DtxObj.Height)
                    TxtBnd = Boundary(DtxObj)
                End If
                QrgDic.Add(EntOid, New Quadrangle(TxtBnd))

            Next
            'Compute the cluster with non-overlapping texts
            Dim ClrLen As Double = GenDouble.Average(HgtLst) * OfsScl
            Dim ClrStp As Boolean = False
            ' Holds the IDs not yet grouped; each outer pass seeds a new group with the first of
            ' them.
            Dim ClrLst As List(Of ObjectId) = New List(Of ObjectId)(OidLst.ToArray)
            While ClrStp = False
                Dim TxtLst As New List(Of ObjectId)(SupExtObjectId.ToList(ClrLst(0)))
                Dim QryLst As New List(Of ObjectId)(SupExtObjectId.ToList(ClrLst(0)))
                Dim FndLst As New List(Of ObjectId)
                Dim QryStp As Boolean = False
                ' Breadth-first growth. Each queued ID is tested against every ungrouped text, and
                ' matches not yet processed join the group and the next round. Processed IDs leave
                ' the queue until it is empty.
                While QryStp = False
                    Dim AddLst As New List(Of ObjectId)
                    For Each QrgOid As ObjectId In QryLst
                        Dim FndOid As New List(Of TypedValue)
                        Dim QrgPnts As List(Of Point3d) = QrgDic.Item(QrgOid).Points
                        ' Each corner is pushed ClrLen away from its partner (0 from 1, 1 from 0,
                        ' 2 from 3, 3 from 2), lengthening those two sides at both ends before the
                        ' intersection test.
                        Dim Prt1 As Point3d = PntPolar(QrgPnts.Item(0), Azimuth(QrgPnts.Item(1), QrgPnts.Item(0)), ClrLen, Double.MinValue)
                        Dim Prt2 As Point3d = PntPolar(QrgPnts.Item(1), Azimuth(QrgPnts.Item(0), QrgPnts.Item(1)), ClrLen, Double.MinValue)
                        Dim Prt3 As Point3d = PntPolar(QrgPnts.Item(2), Azimuth(QrgPnts.Item(3), QrgPnts.Item(2)), ClrLen, Double.MinValue)
                        Dim Prt4 As Point3d = PntPolar(QrgPnts.Item(3), Azimuth(QrgPnts.Item(2), QrgPnts.Item(3)), ClrLen, Double.MinValue)
                        Dim Qrg1 As New Quadrangle(Prt1, Prt2, Prt3, Prt4)
                        For Each TxtOid As ObjectId In ClrLst
                            If TxtOid.Equals(QrgOid) = False Then
                                Dim Qrg2 As Quadrangle = QrgDic.Item(TxtOid)
                                If Qrg1.Intersects(Qrg2) = True Then AddLst.Add(TxtOid)
                            End If
                        Next
                        FndLst.Add(QrgOid)
                    Next
                    'Add new quadrangles with intersect points
                    For Each AddOid As ObjectId In AddLst
                        If FndLst.Contains(AddOid) = False Then
                            SupExtObjectId.CheckAdd(TxtLst, AddOid)
                            SupExtObjectId.CheckAdd(QryLst, AddOid)
                        End If
                    Next
                    'Remove
                    For Each FndOid As ObjectId In FndLst
                        QryLst.Remove(FndOid)
                    Next
                    QryStp = QryLst.Count = 0
                End While
                'Sort TEXT's By Y-Position
                Dim SrtDic As New SortedDictionary(Of Double, List(Of ObjectId))
                For Each TxtOid As ObjectId In TxtLst
                    Dim QrgCtr As Point3d = QrgDic.Item(TxtOid).Centroid
                    ' Centroid Y is the key; texts in one cluster with the same centroid Y share
                    ' one entry.
                    If SrtDic.ContainsKey(QrgCtr.Y) = False Then SrtDic.Add(QrgCtr.Y, New List(Of ObjectId))
                    SrtDic.Item(QrgCtr.Y).Add(TxtOid)
                Next
                Dim SrtLst As New List(Of ObjectId)
                For Each SrtKvp As KeyValuePair(Of Double, List(Of ObjectId)) In SrtDic
                    SrtLst.AddRange(SrtKvp.Value)
                Next
                ' The dictionary yields the lowest Y first, so reversing gives top-to-bottom
                ' order. Texts sharing one Y key also come out in reverse of their insertion
                ' order.
                SrtLst.Reverse()
                'Add
                MultipleClusters.Add(SrtLst)
                'Remove
                For Each FndOid As ObjectId In TxtLst
                    ClrLst.Remove(FndOid)
                Next
                ClrStp = ClrLst.Count = 0
            End While
        End If
    End Function
End Module
