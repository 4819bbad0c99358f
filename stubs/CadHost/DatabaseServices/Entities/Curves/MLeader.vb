' Stand-in for the CAD host (not the real host API): the multileader entity.
Imports Teigha.Geometry

Namespace Teigha.DatabaseServices

    ''' <summary>What a multileader points at its end.</summary>
    Public Enum ContentType
        NoneContent = 0
        BlockContent = 1
        MTextContent = 2
        ToleranceContent = 3
    End Enum

    ''' <summary>Where the text sits against the landing line.</summary>
    Public Enum TextAttachmentType
        AttachmentTopOfTop = 0
        AttachmentMiddleOfTop = 1
        AttachmentBottomOfTop = 2
        AttachmentBottomOfTopLine = 3
        AttachmentMiddle = 4
        AttachmentMiddleOfBottom = 5
        AttachmentBottomOfBottom = 6
        AttachmentBottomLine = 7
        AttachmentAllLine = 8
        AttachmentCenter = 9
        AttachmentLinedCenter = 10
    End Enum

    ''' <summary>Which side of the content a leader comes from.</summary>
    Public Enum LeaderDirectionType
        UnknownLeader = 0
        LeftLeader = 1
        RightLeader = 2
        TopLeader = 3
        BottomLeader = 4
    End Enum

    ''' <summary>
    ''' A multileader: leaders (each with a dogleg direction) holding leader lines (each a list of
    ''' vertices from the arrow head to the landing), and a content of text or a block. Leaders and
    ''' leader lines are numbered from 0 in the order they are added.
    ''' </summary>
    Partial Public Class MLeader
        Inherits Entity

        ''' <summary>One leader line: the leader it belongs to and its vertices.</summary>
        Private NotInheritable Class LdrLine
            Friend Leader As Integer
            Friend Pts As New List(Of Point3d)
        End Class

        Private Doglegs As New Dictionary(Of Integer, Vector3d)
        Private Lines As New Dictionary(Of Integer, LdrLine)
        Private NextLeader As Integer
        Private NextLine As Integer
        Private AttTypes As New Dictionary(Of LeaderDirectionType, TextAttachmentType)
        Private TxtObj As MText

        Public Property ContentType As ContentType = ContentType.MTextContent
        Public Property TextLocation As Point3d
        Public Property LandingGap As Double = 0.09
        Public Property ArrowSize As Double = 0.18
        Public Property TextHeight As Double = 0.18
        Public Property DoglegLength As Double = 0.36
        Public Property BlockContentId As ObjectId
        Public Property BlockScale As Scale3d = New Scale3d(1.0)
        Public Property BlockPosition As Point3d
        Public Property Normal As Vector3d = New Vector3d(0, 0, 1)

        Public Sub New()
        End Sub

        ''' <summary>Adds a leader and returns its index.</summary>
        Public Function AddLeader() As Integer
            Dim Idx As Integer = NextLeader
            NextLeader += 1
            Doglegs(Idx) = New Vector3d(1, 0, 0)
            Return Idx
        End Function

        ''' <summary>Adds a leader line to a leader and returns the line's index.</summary>
        Public Function AddLeaderLine(leaderIndex As Integer) As Integer
            If Not Doglegs.ContainsKey(leaderIndex) Then Throw New Teigha.Runtime.Exception(Teigha.Runtime.ErrorStatus.InvalidIndex, "eInvalidIndex")
            Dim Idx As Integer = NextLine
            NextLine += 1
            Lines(Idx) = New LdrLine() With {.Leader = leaderIndex}
            Return Idx
        End Function

        ''' <summary>The indexes of the leaders.</summary>
        Public Function GetLeaderIndexes() As ArrayList
            Return New ArrayList(Doglegs.Keys.OrderBy(Function(K) K).ToList())
        End Function

        Private Function LineAt(leaderLineIndex As Integer) As LdrLine
            Dim Ln As LdrLine = Nothing
            If Not Lines.TryGetValue(leaderLineIndex, Ln) Then Throw New Teigha.Runtime.Exception(Teigha.Runtime.ErrorStatus.InvalidIndex, "eInvalidIndex")
            Return Ln
        End Function

        Private Function PointAt(leaderLineIndex As Integer, vertexIndex As Integer) As Point3d
            Dim Ln As LdrLine = LineAt(leaderLineIndex)
            If vertexIndex < 0 OrElse vertexIndex >= Ln.Pts.Count Then Throw New Teigha.Runtime.Exception(Teigha.Runtime.ErrorStatus.InvalidIndex, "eInvalidIndex")
            Return Ln.Pts(vertexIndex)
        End Function

        ''' <summary>Puts a vertex before the first of a leader line (the arrow head end).</summary>
        Public Sub AddFirstVertex(leaderLineIndex As Integer, point As Point3d)
            LineAt(leaderLineIndex).Pts.Insert(0, point)
        End Sub

        ''' <summary>Puts a vertex after the last of a leader line (the landing end).</summary>
        Public Sub AddLastVertex(leaderLineIndex As Integer, point As Point3d)
            LineAt(leaderLineIndex).Pts.Add(point)
        End Sub

        Public Function GetFirstVertex(leaderLineIndex As Integer) As Point3d
            Return PointAt(leaderLineIndex, 0)
        End Function

        Public Function GetLastVertex(leaderLineIndex As Integer) As Point3d
            Return PointAt(leaderLineIndex, LineAt(leaderLineIndex).Pts.Count - 1)
        End Function

        Public Function GetVertex(leaderLineIndex As Integer, index As Integer) As Point3d
            Return PointAt(leaderLineIndex, index)
        End Function

        Public Sub SetFirstVertex(leaderLineIndex As Integer, point As Point3d)
            PointAt(leaderLineIndex, 0)
            LineAt(leaderLineIndex).Pts(0) = point
        End Sub

        Public Sub SetDogleg(leaderIndex As Integer, vector As Vector3d)
            If Not Doglegs.ContainsKey(leaderIndex) Then Throw New Teigha.Runtime.Exception(Teigha.Runtime.ErrorStatus.InvalidIndex, "eInvalidIndex")
            Doglegs(leaderIndex) = VUnit(vector)
        End Sub

        ''' <summary>
        ''' The text content: a copy of the text, placed at TextLocation. Setting it keeps a copy; with
        ''' a leader line, the text goes to the landing: the last vertex of the first line, along its
        ''' leader's dogleg by the dogleg length and the landing gap.
        ''' </summary>
        Public Property MText As MText
            Get
                If TxtObj Is Nothing Then Return Nothing
                Dim Copy As MText = DirectCast(TxtObj.Clone(), MText)
                Copy.Location = TextLocation
                Return Copy
            End Get
            Set(value As MText)
                If value Is Nothing Then TxtObj = Nothing : Return
                TxtObj = DirectCast(value.Clone(), MText)
                Dim Ln As LdrLine = Lines.OrderBy(Function(Kv) Kv.Key).Select(Function(Kv) Kv.Value).FirstOrDefault(Function(L) L.Pts.Count > 0)
                If Ln Is Nothing Then
                    TextLocation = value.Location
                Else
                    TextLocation = Ln.Pts(Ln.Pts.Count - 1) + VMul(Doglegs(Ln.Leader), DoglegLength + LandingGap)
                End If
            End Set
        End Property

        Public Sub SetTextAttachmentType(textAttachmentType As TextAttachmentType, leaderDirection As LeaderDirectionType)
            AttTypes(leaderDirection) = textAttachmentType
        End Sub

        ''' <summary>Moves, turns and scales the vertices, the content's place and the sizes.</summary>
        Public Overrides Sub TransformBy(transform As Matrix3d)
            Dim Scl As Double = XScale(transform)
            For Each Ln In Lines.Values
                Ln.Pts = Ln.Pts.Select(Function(P) XPnt(transform, P)).ToList()
            Next
            For Each K In Doglegs.Keys.ToList() : Doglegs(K) = VUnit(XVec(transform, Doglegs(K))) : Next
            TextLocation = XPnt(transform, TextLocation)
            BlockPosition = XPnt(transform, BlockPosition)
            Normal = XNormal(transform, Normal)
            LandingGap *= Scl : ArrowSize *= Scl : TextHeight *= Scl : DoglegLength *= Scl
            BlockScale = New Scale3d(BlockScale.X * Scl, BlockScale.Y * Scl, BlockScale.Z * Scl)
        End Sub

        ''' <summary>The leader lines as straight pieces (for IntersectWith).</summary>
        Friend Overrides Function CrvSegs() As List(Of CrvSeg)
            Dim Res As New List(Of CrvSeg)
            For Each Ln In Lines.Values
                For I As Integer = 0 To Ln.Pts.Count - 2 : Res.Add(CrvSeg.Lin(Ln.Pts(I), Ln.Pts(I + 1))) : Next
            Next
            Return Res
        End Function

        Public Overrides ReadOnly Property GeometricExtents As Extents3d
            Get
                Dim Ext As New Extents3d()
                Dim Any As Boolean = False
                For Each Ln In Lines.Values
                    For Each P In Ln.Pts : Ext.AddPoint(P) : Any = True : Next
                Next
                If ContentType = ContentType.MTextContent Then Ext.AddPoint(TextLocation) : Any = True
                If ContentType = ContentType.BlockContent Then Ext.AddPoint(BlockPosition) : Any = True
                If Not Any Then Throw New Teigha.Runtime.Exception(Teigha.Runtime.ErrorStatus.NotApplicable, "eNotApplicable")
                Return Ext
            End Get
        End Property

        Friend Overrides ReadOnly Property DxfName As String
            Get
                Return "MULTILEADER"
            End Get
        End Property

        Public Overrides Function Describe() As String
            Dim Sb As New Text.StringBuilder("leader lines " & Lines.Count.ToString())
            For Each Kv In Lines.OrderBy(Function(K) K.Key)
                Sb.Append(" [")
                Sb.Append(String.Join(" ", Kv.Value.Pts.Select(Function(P) FmtPt(P))))
                Sb.Append("]")
            Next
            Sb.Append(" content ").Append(ContentType.ToString())
            If ContentType = ContentType.MTextContent Then Sb.Append(" at ").Append(FmtPt(TextLocation))
            If ContentType = ContentType.MTextContent AndAlso TxtObj IsNot Nothing Then Sb.Append(" text ").Append(TxtObj.Text)
            Return Sb.ToString()
        End Function

        Protected Friend Overrides Function CloneForUndo() As DBObject
            Dim Copy As MLeader = DirectCast(MyBase.CloneForUndo(), MLeader)
            Copy.Doglegs = New Dictionary(Of Integer, Vector3d)(Doglegs)
            Copy.Lines = Lines.ToDictionary(Function(Kv) Kv.Key, Function(Kv) New LdrLine() With {.Leader = Kv.Value.Leader, .Pts = New List(Of Point3d)(Kv.Value.Pts)})
            Copy.AttTypes = New Dictionary(Of LeaderDirectionType, TextAttachmentType)(AttTypes)
            If TxtObj IsNot Nothing Then Copy.TxtObj = DirectCast(TxtObj.Clone(), MText)
            Return Copy
        End Function
    End Class

End Namespace
