' Stand-in for the CAD host (not the real host API): single-line text (TEXT) and the attributes built on it (ATTDEF, ATTRIB).
Imports Teigha.Geometry

Namespace Teigha.DatabaseServices

    Public Enum TextHorizontalMode
        TextLeft = 0
        TextCenter = 1
        TextRight = 2
        TextAlign = 3
        TextMid = 4
        TextFit = 5
    End Enum

    Public Enum TextVerticalMode
        TextBase = 0
        TextBottom = 1
        TextVerticalMid = 2
        TextTop = 3
    End Enum

    ''' <summary>Where text hangs from its insertion point (MText attachment, DBText justification).</summary>
    Public Enum AttachmentPoint
        TopLeft = 1
        TopCenter = 2
        TopRight = 3
        MiddleLeft = 4
        MiddleCenter = 5
        MiddleRight = 6
        BottomLeft = 7
        BottomCenter = 8
        BottomRight = 9
        BaseLeft = 10
        BaseCenter = 11
        BaseRight = 12
        BaseAlign = 13
        BottomAlign = 14
        MiddleAlign = 15
        TopAlign = 16
        BaseFit = 17
        BottomFit = 18
        MiddleFit = 19
        TopFit = 20
        BaseMid = 21
        BottomMid = 22
        MiddleMid = 23
        TopMid = 24
    End Enum

    ''' <summary>
    ''' One line of text. Position is the left end of the baseline; for any other justification the
    ''' AlignmentPoint is the anchor and Position follows from it. There are no fonts here: the text
    ''' is taken to be TextCharWidth × Height × WidthFactor wide per character, its cap height is
    ''' Height and its descent 0.3 × Height (an approximation used for extents and justification).
    ''' </summary>
    Partial Public Class DBText
        Inherits Entity

        ''' <summary>The width of one character as a share of the text height (no fonts are measured).</summary>
        Friend Const TextCharWidth As Double = 0.8
        ''' <summary>How far Bottom lies under the baseline, as a share of the height.</summary>
        Friend Const TextDescent As Double = 0.3

        Private Txt As String = ""
        Private Pos As Point3d
        Private AlnPnt As Point3d
        Private Hgt As Double = 0.2
        Private Rot As Double
        Private Nrm As New Vector3d(0, 0, 1)
        Private HMod As TextHorizontalMode = TextHorizontalMode.TextLeft
        Private VMod As TextVerticalMode = TextVerticalMode.TextBase

        Public Sub New()
        End Sub

        Public Sub New(position As Point3d, text As String, styleId As ObjectId, height As Double, rotation As Double)
            Pos = position : Txt = text : TextStyleId = styleId : Hgt = height : Rot = rotation
        End Sub

        Public Property TextString As String
            Get
                Return Txt
            End Get
            Set(value As String)
                Txt = If(value, "")
            End Set
        End Property

        ''' <summary>The left end of the baseline; for centred, right, middle or top text it follows the alignment point.</summary>
        Public Property Position As Point3d
            Get
                If IsDefaultAlignment OrElse HMod = TextHorizontalMode.TextAlign OrElse HMod = TextHorizontalMode.TextFit Then Return Pos
                Return PosFromAnchor()
            End Get
            Set(value As Point3d)
                Pos = value
            End Set
        End Property

        Public Property AlignmentPoint As Point3d
            Get
                Return AlnPnt
            End Get
            Set(value As Point3d)
                AlnPnt = value
            End Set
        End Property

        Public Property Height As Double
            Get
                Return Hgt
            End Get
            Set(value As Double)
                Hgt = value
            End Set
        End Property

        ''' <summary>The angle of the baseline in the text's plane, in radians.</summary>
        Public Property Rotation As Double
            Get
                Return Rot
            End Get
            Set(value As Double)
                Rot = value
            End Set
        End Property

        Public Property WidthFactor As Double = 1.0
        Public Property Oblique As Double
        Public Property Thickness As Double
        Public Property TextStyleId As ObjectId

        Public Property Normal As Vector3d
            Get
                Return Nrm
            End Get
            Set(value As Vector3d)
                Nrm = Unit3(value)
            End Set
        End Property

        Public Property HorizontalMode As TextHorizontalMode
            Get
                Return HMod
            End Get
            Set(value As TextHorizontalMode)
                HMod = value
            End Set
        End Property

        Public Property VerticalMode As TextVerticalMode
            Get
                Return VMod
            End Get
            Set(value As TextVerticalMode)
                VMod = value
            End Set
        End Property

        ''' <summary>True for left-baseline text, whose Position is its anchor.</summary>
        Public ReadOnly Property IsDefaultAlignment As Boolean
            Get
                Return HMod = TextHorizontalMode.TextLeft AndAlso VMod = TextVerticalMode.TextBase
            End Get
        End Property

        ''' <summary>The justification as one value, made of the horizontal and vertical modes.</summary>
        Public Property Justify As AttachmentPoint
            Get
                ' Left, centre and right come in rows of three from the top (1) to the baseline (10);
                ' align, fit and mid in runs of four from the baseline.
                Dim LeftOf As Integer() = {10, 7, 4, 1}
                Select Case HMod
                    Case TextHorizontalMode.TextLeft : Return CType(LeftOf(CInt(VMod)), AttachmentPoint)
                    Case TextHorizontalMode.TextCenter : Return CType(LeftOf(CInt(VMod)) + 1, AttachmentPoint)
                    Case TextHorizontalMode.TextRight : Return CType(LeftOf(CInt(VMod)) + 2, AttachmentPoint)
                    Case TextHorizontalMode.TextAlign : Return CType(13 + CInt(VMod), AttachmentPoint)
                    Case TextHorizontalMode.TextFit : Return CType(17 + CInt(VMod), AttachmentPoint)
                    Case Else : Return CType(21 + CInt(VMod), AttachmentPoint)
                End Select
            End Get
            Set(value As AttachmentPoint)
                Dim V As Integer = CInt(value)
                If V >= 1 AndAlso V <= 12 Then
                    Dim VmLst As TextVerticalMode() = {TextVerticalMode.TextTop, TextVerticalMode.TextVerticalMid, TextVerticalMode.TextBottom, TextVerticalMode.TextBase}
                    VMod = VmLst((V - 1) \ 3)
                    HMod = CType((V - 1) Mod 3, TextHorizontalMode)
                ElseIf V >= 13 AndAlso V <= 24 Then
                    Dim Grp As Integer = (V - 13) \ 4
                    VMod = CType((V - 13) Mod 4, TextVerticalMode)
                    HMod = If(Grp = 0, TextHorizontalMode.TextAlign, If(Grp = 1, TextHorizontalMode.TextFit, TextHorizontalMode.TextMid))
                End If
            End Set
        End Property

        ''' <summary>Puts Position where the justification and the alignment point say.</summary>
        Public Sub AdjustAlignment(alignmentModelDb As Database)
            If Not IsDefaultAlignment AndAlso HMod <> TextHorizontalMode.TextAlign AndAlso HMod <> TextHorizontalMode.TextFit Then Pos = PosFromAnchor()
        End Sub

        ''' <summary>The baseline direction (unit vector).</summary>
        Friend Function BaseDir() As Vector3d
            Return DirInPlane(Nrm, Rot)
        End Function

        ''' <summary>The estimated width of the text along its baseline.</summary>
        Friend Function TextWidth() As Double
            If HMod = TextHorizontalMode.TextAlign OrElse HMod = TextHorizontalMode.TextFit Then Return Pos.DistanceTo(AlnPnt)
            Return Txt.Length * Hgt * WidthFactor * TextCharWidth
        End Function

        ''' <summary>Position from the alignment point: the anchor's offset along and across the baseline removed.</summary>
        Private Function PosFromAnchor() As Point3d
            Dim W As Double = TextWidth()
            Dim HOff As Double = 0
            Select Case HMod
                Case TextHorizontalMode.TextCenter, TextHorizontalMode.TextMid : HOff = W / 2
                Case TextHorizontalMode.TextRight : HOff = W
            End Select
            Dim VOff As Double = 0
            Select Case VMod
                Case TextVerticalMode.TextBottom : VOff = -TextDescent * Hgt
                Case TextVerticalMode.TextVerticalMid : VOff = Hgt / 2
                Case TextVerticalMode.TextTop : VOff = Hgt
            End Select
            If HMod = TextHorizontalMode.TextMid AndAlso VMod = TextVerticalMode.TextBase Then VOff = Hgt / 2
            Dim D As Vector3d = BaseDir(), U As Vector3d = Cross3(Nrm, D)
            Return PntAdd(PntAdd(AlnPnt, Scale3(D, -HOff)), Scale3(U, -VOff))
        End Function

        ''' <summary>The four corners of the text's box: baseline left and right, then top right and left.</summary>
        Friend Function TextBox() As List(Of Point3d)
            Dim P As Point3d = Position
            Dim D As Vector3d = If(HMod = TextHorizontalMode.TextAlign OrElse HMod = TextHorizontalMode.TextFit, Unit3(PntSub(AlnPnt, Pos)), BaseDir())
            If Len3(D) < OthTol Then D = BaseDir()
            Dim U As Vector3d = Cross3(Nrm, D)
            Dim W As Double = TextWidth()
            Dim P1 As Point3d = PntAdd(P, Scale3(D, W))
            Return New List(Of Point3d) From {P, P1, PntAdd(P1, Scale3(U, Hgt)), PntAdd(P, Scale3(U, Hgt))}
        End Function

        Friend Overrides ReadOnly Property DxfName As String
            Get
                Return "TEXT"
            End Get
        End Property

        Friend Overrides Function DxfValues() As List(Of TypedValue)
            Dim Lst As List(Of TypedValue) = MyBase.DxfValues()
            Lst.Add(New TypedValue(DxfCode.Text, Txt))
            Lst.Add(New TypedValue(DxfCode.TxtSize, Hgt))
            Return Lst
        End Function

        ''' <summary>Moves, turns, scales or mirrors the text: points, plane, height and width factor follow.</summary>
        Public Overrides Sub TransformBy(transform As Matrix3d)
            Dim D As Vector3d = XfVec(transform, BaseDir())
            Dim U As Vector3d = XfVec(transform, Cross3(Nrm, BaseDir()))
            Dim N As Vector3d = Unit3(Cross3(D, U))
            Dim UPerp As Double = Len3(Cross3(Unit3(D), U))
            Pos = XfPnt(transform, Pos)
            AlnPnt = XfPnt(transform, AlnPnt)
            If UPerp > OthTol Then
                WidthFactor *= Len3(D) / UPerp
                Hgt *= UPerp
            End If
            Thickness *= Len3(XfVec(transform, Nrm))
            If Len3(N) > OthTol Then Nrm = N
            Rot = AngleInPlane(Nrm, D)
        End Sub

        Public Overrides ReadOnly Property GeometricExtents As Extents3d
            Get
                Return ExtOf(TextBox())
            End Get
        End Property

        Public Overrides Function Describe() As String
            Return """" & Txt & """ at " & Pnt(Position) & " height " & Num(Hgt) & " rotation " & Num(Rot * 180 / Math.PI) &
                If(IsDefaultAlignment, "", " justify " & Justify.ToString() & " alignment point " & Pnt(AlnPnt))
        End Function
    End Class

    ''' <summary>An attribute's template in a block definition: tag, prompt, default text and flags.</summary>
    Partial Public Class AttributeDefinition
        Inherits DBText

        Private TagStr As String = ""

        Public Sub New()
        End Sub

        Public Sub New(position As Point3d, text As String, tag As String, prompt As String, style As ObjectId)
            Me.Position = position : TextString = text : Me.Tag = tag : Me.Prompt = prompt : TextStyleId = style
        End Sub

        ''' <summary>The tag, kept in upper case as the host does.</summary>
        Public Property Tag As String
            Get
                Return TagStr
            End Get
            Set(value As String)
                TagStr = If(value, "").ToUpperInvariant()
            End Set
        End Property

        Public Property Prompt As String = ""
        Public Property Invisible As Boolean
        Public Property Constant As Boolean
        Public Property Verifiable As Boolean
        Public Property Preset As Boolean
        Public Property LockPositionInBlock As Boolean
        ''' <summary>A multiline attribute definition (the text is still held as one string).</summary>
        Public Property IsMTextAttributeDefinition As Boolean

        Friend Overrides ReadOnly Property DxfName As String
            Get
                Return "ATTDEF"
            End Get
        End Property

        Friend Overrides Function DxfValues() As List(Of TypedValue)
            Dim Lst As List(Of TypedValue) = MyBase.DxfValues()
            Lst.Add(New TypedValue(DxfCode.AttributeTag, TagStr))
            Return Lst
        End Function

        Public Overrides Function Describe() As String
            Return "tag " & TagStr & " prompt """ & Prompt & """ default " & MyBase.Describe()
        End Function
    End Class

    ''' <summary>An attribute of a block reference: a tagged text owned by the reference.</summary>
    Partial Public Class AttributeReference
        Inherits DBText

        Private TagStr As String = ""

        Public Sub New()
        End Sub

        Public Sub New(position As Point3d, text As String, tag As String, style As ObjectId)
            Me.Position = position : TextString = text : Me.Tag = tag : TextStyleId = style
        End Sub

        Public Property Tag As String
            Get
                Return TagStr
            End Get
            Set(value As String)
                TagStr = If(value, "").ToUpperInvariant()
            End Set
        End Property

        Public Property Invisible As Boolean
        Public Property LockPositionInBlock As Boolean
        Public Property IsMTextAttribute As Boolean

        ''' <summary>True when the attribute came from a constant definition.</summary>
        Public ReadOnly Property IsConstant As Boolean
            Get
                Return ConstFlag
            End Get
        End Property

        Private ConstFlag As Boolean
        ''' <summary>The code of the definition's field, filed for this attribute when it enters the drawing.</summary>
        Private FldCod As String

        ''' <summary>
        ''' Takes the definition's tag, default text, text properties, flags and display properties,
        ''' placed by the block reference's transform.
        ''' </summary>
        Public Sub SetAttributeFromBlock(attDef As AttributeDefinition, blockTransform As Matrix3d)
            SetPropertiesFrom(attDef)
            Tag = attDef.Tag
            TextString = attDef.TextString
            Height = attDef.Height
            Rotation = attDef.Rotation
            WidthFactor = attDef.WidthFactor
            Oblique = attDef.Oblique
            Thickness = attDef.Thickness
            TextStyleId = attDef.TextStyleId
            Normal = attDef.Normal
            HorizontalMode = attDef.HorizontalMode
            VerticalMode = attDef.VerticalMode
            Position = attDef.Position
            AlignmentPoint = attDef.AlignmentPoint
            Invisible = attDef.Invisible
            ConstFlag = attDef.Constant
            LockPositionInBlock = attDef.LockPositionInBlock
            IsMTextAttribute = attDef.IsMTextAttributeDefinition
            TransformBy(blockTransform)
            ' As in the host, the definition's field comes along (a ?BlockRefId in it still to be replaced).
            FldCod = Nothing
            Dim FldId As ObjectId = If(attDef.ObjectId.IsNull, ObjectId.Null, attDef.GetField("TEXT"))
            If Not FldId.IsNull Then FldCod = DirectCast(attDef.Database.Lookup(FldId.Handle.Value), Field).GetFieldCode()
        End Sub

        Friend Overrides Sub AddedToDatabase()
            MyBase.AddedToDatabase()
            If FldCod Is Nothing Then Return
            SetField("TEXT", New Field(FldCod))
            FldCod = Nothing
        End Sub

        Friend Overrides ReadOnly Property DxfName As String
            Get
                Return "ATTRIB"
            End Get
        End Property

        Friend Overrides Function DxfValues() As List(Of TypedValue)
            Dim Lst As List(Of TypedValue) = MyBase.DxfValues()
            Lst.Add(New TypedValue(DxfCode.AttributeTag, TagStr))
            Return Lst
        End Function

        Public Overrides Function Describe() As String
            Return TagStr & "=" & TextString
        End Function
    End Class

End Namespace
