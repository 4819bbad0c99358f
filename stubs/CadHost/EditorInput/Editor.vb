' Stand-in for the CAD host (not the real host API): the command line editor and its prompts.
Imports Teigha.DatabaseServices
Imports Teigha.Geometry
Imports IntelliCAD.ApplicationServices

Namespace IntelliCAD.EditorInput

    ''' <summary>
    ''' The command line of a document. Each prompt echoes its message and takes the next input
    ''' line (see CadHost.HostIO): x,y[,z] (or @dx,dy relative to the last point, d&lt;a polar) for a
    ''' point, an entity's hexadecimal handle (optionally followed by the picked x,y) for an entity,
    ''' ALL or handles for a selection, a keyword (any unique prefix or its capitals, any case), a
    ''' value. An empty line is None (or the default value when one is set), *Cancel* or the end of
    ''' the input is Cancel. A wrong answer is refused with a message and asked again.
    ''' </summary>
    Partial Public Class Editor
        Public ReadOnly Property Document As Document

        Private Implied As New List(Of ObjectId)

        ''' <summary>The temporary vectors drawn since the last regen: from, to, color.</summary>
        Friend ReadOnly Vectors As New List(Of Tuple(Of Point3d, Point3d, Integer))

        ''' <summary>The view: its center (VIEWCTR) and height (VIEWSIZE) in drawing units.</summary>
        Friend Property ViewCenter As Point3d = New Point3d(5, 5, 0)
        Friend Property ViewHeight As Double = 10.0
        Friend Property ViewTwist As Double
        ''' <summary>The views shown before, the last on top: ZOOM Previous brings them back.</summary>
        Friend ReadOnly PrvViews As New Stack(Of ViewTableRecord)

        ''' <summary>The user coordinate system: identity unless set.</summary>
        Public Property CurrentUserCoordinateSystem As Matrix3d = Matrix3d.Identity

        Friend Sub New(doc As Document)
            Document = doc
        End Sub

        Public Sub WriteMessage(message As String, ParamArray parameter As Object())
            Dim Txt As String = If(parameter Is Nothing OrElse parameter.Length = 0, message, String.Format(message, parameter))
            CadHost.HostIO.Write(Txt)
        End Sub

#Region "Input"

        Private Function Ask(options As PromptOptions) As String
            Return CadHost.HostIO.Prompt(options.PromptText())
        End Function

        Private Shared Function ParseDouble(text As String, ByRef value As Double) As Boolean
            Return Double.TryParse(text.Trim(), Globalization.NumberStyles.Float, Globalization.CultureInfo.InvariantCulture, value)
        End Function

        Private Property LastPoint As Point3d
            Get
                Return CType(Core.Application.GetSystemVariable("LASTPOINT"), Point3d)
            End Get
            Set(value As Point3d)
                Core.Application.SetSystemVariable("LASTPOINT", value)
            End Set
        End Property

        ''' <summary>Reads x,y[,z], @dx,dy[,dz] (from the last point), @ alone, d&lt;a and @d&lt;a (degrees).</summary>
        Friend Function ParsePoint(text As String, ByRef pnt As Point3d) As Boolean
            Dim Txt As String = text.Trim()
            Dim Rel As Boolean = Txt.StartsWith("@")
            If Rel Then Txt = Txt.Substring(1).Trim()
            Dim Bas As Point3d = If(Rel, LastPoint, Point3d.Origin)
            If Rel AndAlso Txt = "" Then pnt = Bas : Return True
            If Txt.Contains("<") Then
                Dim Parts As String() = Txt.Split("<"c)
                Dim Dis, Ang As Double
                If Parts.Length <> 2 OrElse Not ParseDouble(Parts(0), Dis) OrElse Not ParseDouble(Parts(1), Ang) Then Return False
                Ang *= Math.PI / 180.0
                pnt = New Point3d(Bas.X + Dis * Math.Cos(Ang), Bas.Y + Dis * Math.Sin(Ang), Bas.Z)
                Return True
            End If
            Dim Typed As Point3d
            If Not CadHost.HostIO.TryParsePoint(Txt, Typed) Then Return False
            pnt = New Point3d(Bas.X + Typed.X, Bas.Y + Typed.Y, Bas.Z + Typed.Z)
            Return True
        End Function

        ''' <summary>The entity of the drawing with this hexadecimal handle, or Nothing.</summary>
        Friend Function EntityOfHandle(text As String) As Entity
            Dim H As Long
            If Not Long.TryParse(text.Trim(), Globalization.NumberStyles.AllowHexSpecifier, Globalization.CultureInfo.InvariantCulture, H) Then Return Nothing
            Dim Ent As Entity = TryCast(Document.Database.Lookup(H), Entity)
            If Ent Is Nothing OrElse Ent.IsErased Then Return Nothing
            Return Ent
        End Function

        ''' <summary>True when the entity lies in model space or a paper space layout.</summary>
        Friend Function IsInLayout(ent As Entity) As Boolean
            If ent.OwnerId.IsNull Then Return False
            Dim Own As BlockTableRecord = TryCast(Document.Database.Lookup(ent.OwnerId.H), BlockTableRecord)
            If Own Is Nothing Then Return False
            Return Own.Name.StartsWith(BlockTableRecord.ModelSpace, StringComparison.OrdinalIgnoreCase) OrElse Own.Name.StartsWith(BlockTableRecord.PaperSpace, StringComparison.OrdinalIgnoreCase)
        End Function

        ''' <summary>Every entity of model space and the paper space layouts, in handle order.</summary>
        Friend Function LayoutEntities() As List(Of Entity)
            Return Document.Database.AllObjects().OfType(Of Entity)().Where(Function(E) Not E.IsErased AndAlso IsInLayout(E)).ToList()
        End Function

#End Region

#Region "Points, numbers, text, keywords"

        Public Function GetPoint(message As String) As PromptPointResult
            Return GetPoint(New PromptPointOptions(message))
        End Function

        Public Function GetPoint(options As PromptPointOptions) As PromptPointResult
            Return AskPoint(options, options.AllowArbitraryInput)
        End Function

        Public Function GetCorner(options As PromptCornerOptions) As PromptPointResult
            Return AskPoint(options, options.AllowArbitraryInput)
        End Function

        Private Function AskPoint(options As PromptOptions, arbitrary As Boolean) As PromptPointResult
            Do
                Dim Inp As String = Ask(options)
                If Inp Is Nothing Then Return New PromptPointResult(PromptStatus.Cancel, "", Nothing)
                If Inp = "" Then
                    If options.Keywords.Default <> "" Then Return New PromptPointResult(PromptStatus.Keyword, options.Keywords.Default, Nothing)
                    Return New PromptPointResult(PromptStatus.None, "", Nothing)
                End If
                Dim Pnt As Point3d
                If ParsePoint(Inp, Pnt) Then
                    LastPoint = Pnt
                    OnPointInput(Pnt)
                    Return New PromptPointResult(PromptStatus.OK, "", Pnt)
                End If
                Dim Kw As String = options.ActiveKeywords().Match(Inp)
                If Kw IsNot Nothing Then Return New PromptPointResult(PromptStatus.Keyword, Kw, Nothing)
                If arbitrary Then Return New PromptPointResult(PromptStatus.Keyword, Inp, Nothing)
                WriteMessage(vbLf & "Point or option keyword required.")
            Loop
        End Function

        ''' <summary>Checks a number against AllowZero/AllowNegative; writes why it is refused.</summary>
        Private Function NumberAllowed(value As Double, allowZero As Boolean, allowNegative As Boolean) As Boolean
            If Not allowZero AndAlso value = 0 Then WriteMessage(vbLf & "Value must be nonzero.") : Return False
            If Not allowNegative AndAlso value < 0 Then WriteMessage(vbLf & "Value must be positive.") : Return False
            Return True
        End Function

        Public Function GetDouble(options As PromptDoubleOptions) As PromptDoubleResult
            Do
                Dim Inp As String = Ask(options)
                If Inp Is Nothing Then Return New PromptDoubleResult(PromptStatus.Cancel, "", 0)
                If Inp = "" Then
                    If options.UseDefaultValue Then Return New PromptDoubleResult(PromptStatus.OK, "", options.DefaultValue)
                    If options.Keywords.Default <> "" Then Return New PromptDoubleResult(PromptStatus.Keyword, options.Keywords.Default, 0)
                    Return New PromptDoubleResult(PromptStatus.None, "", 0)
                End If
                Dim Val As Double
                If ParseDouble(Inp, Val) Then
                    If NumberAllowed(Val, options.AllowZero, options.AllowNegative) Then Return New PromptDoubleResult(PromptStatus.OK, "", Val)
                    Continue Do
                End If
                Dim Kw As String = options.ActiveKeywords().Match(Inp)
                If Kw IsNot Nothing Then Return New PromptDoubleResult(PromptStatus.Keyword, Kw, 0)
                WriteMessage(vbLf & "Requires numeric value.")
            Loop
        End Function

        Public Function GetInteger(options As PromptIntegerOptions) As PromptIntegerResult
            Do
                Dim Inp As String = Ask(options)
                If Inp Is Nothing Then Return New PromptIntegerResult(PromptStatus.Cancel, "", 0)
                If Inp = "" Then
                    If options.UseDefaultValue Then Return New PromptIntegerResult(PromptStatus.OK, "", options.DefaultValue)
                    If options.Keywords.Default <> "" Then Return New PromptIntegerResult(PromptStatus.Keyword, options.Keywords.Default, 0)
                    Return New PromptIntegerResult(PromptStatus.None, "", 0)
                End If
                Dim Val As Integer
                If Integer.TryParse(Inp, Globalization.NumberStyles.Integer, Globalization.CultureInfo.InvariantCulture, Val) Then
                    If Not NumberAllowed(Val, options.AllowZero, options.AllowNegative) Then Continue Do
                    If Val < options.LowerLimit OrElse Val > options.UpperLimit Then
                        WriteMessage(vbLf & "Value must be between " & options.LowerLimit.ToString() & " and " & options.UpperLimit.ToString() & ".")
                        Continue Do
                    End If
                    Return New PromptIntegerResult(PromptStatus.OK, "", Val)
                End If
                Dim Kw As String = options.ActiveKeywords().Match(Inp)
                If Kw IsNot Nothing Then Return New PromptIntegerResult(PromptStatus.Keyword, Kw, 0)
                WriteMessage(vbLf & "Requires an integer value.")
            Loop
        End Function

        ''' <summary>A number, or a point: its distance from BasePoint, or from a second point asked for.</summary>
        Public Function GetDistance(options As PromptDistanceOptions) As PromptDoubleResult
            Do
                Dim Inp As String = Ask(options)
                If Inp Is Nothing Then Return New PromptDoubleResult(PromptStatus.Cancel, "", 0)
                If Inp = "" Then
                    If options.UseDefaultValue Then Return New PromptDoubleResult(PromptStatus.OK, "", options.DefaultValue)
                    If options.Keywords.Default <> "" Then Return New PromptDoubleResult(PromptStatus.Keyword, options.Keywords.Default, 0)
                    Return New PromptDoubleResult(PromptStatus.None, "", 0)
                End If
                Dim Val As Double
                Dim Pnt As Point3d
                If ParseDouble(Inp, Val) Then
                    If NumberAllowed(Val, options.AllowZero, options.AllowNegative) Then Return New PromptDoubleResult(PromptStatus.OK, "", Val)
                    Continue Do
                End If
                If ParsePoint(Inp, Pnt) Then
                    LastPoint = Pnt
                    Dim Bas As Point3d = options.BasePoint
                    If Not options.UseBasePoint Then
                        Dim Sec As PromptPointResult = GetPoint(New PromptPointOptions(vbLf & "Specify second point: "))
                        If Sec.Status = PromptStatus.Cancel Then Return New PromptDoubleResult(PromptStatus.Cancel, "", 0)
                        If Sec.Status <> PromptStatus.OK Then Continue Do
                        Bas = Pnt : Pnt = Sec.Value
                    End If
                    Dim Dx As Double = Pnt.X - Bas.X, Dy As Double = Pnt.Y - Bas.Y, Dz As Double = If(options.Only2d, 0, Pnt.Z - Bas.Z)
                    Val = Math.Sqrt(Dx * Dx + Dy * Dy + Dz * Dz)
                    If NumberAllowed(Val, options.AllowZero, True) Then Return New PromptDoubleResult(PromptStatus.OK, "", Val)
                    Continue Do
                End If
                Dim Kw As String = options.ActiveKeywords().Match(Inp)
                If Kw IsNot Nothing Then Return New PromptDoubleResult(PromptStatus.Keyword, Kw, 0)
                WriteMessage(vbLf & "Requires numeric distance or two points.")
            Loop
        End Function

        ''' <summary>
        ''' Degrees typed (counterclockwise, from ANGBASE) or a point seen from the base point (or
        ''' from a first point typed); radians returned, from east or, with UseAngleBase, from ANGBASE.
        ''' </summary>
        Public Function GetAngle(options As PromptAngleOptions) As PromptDoubleResult
            Do
                Dim Inp As String = Ask(options)
                If Inp Is Nothing Then Return New PromptDoubleResult(PromptStatus.Cancel, "", 0)
                If Inp = "" Then
                    If options.Keywords.Default <> "" Then Return New PromptDoubleResult(PromptStatus.Keyword, options.Keywords.Default, 0)
                    If options.UseDefaultValue Then Return New PromptDoubleResult(PromptStatus.OK, "", options.DefaultValue)
                    Return New PromptDoubleResult(PromptStatus.None, "", 0)
                End If
                Dim Val As Double
                Dim Pnt As Point3d
                Dim AngBas As Double = CDbl(Core.Application.GetSystemVariable("ANGBASE"))
                If ParseDouble(Inp, Val) Then
                    Val = Val * Math.PI / 180.0 + AngBas
                ElseIf ParsePoint(Inp, Pnt) Then
                    LastPoint = Pnt
                    Dim Bas As Point3d = options.BasePoint
                    If Not options.UseBasePoint Then
                        Dim Sec As PromptPointResult = GetPoint(New PromptPointOptions(vbLf & "Specify second point: "))
                        If Sec.Status = PromptStatus.Cancel Then Return New PromptDoubleResult(PromptStatus.Cancel, "", 0)
                        If Sec.Status <> PromptStatus.OK Then Continue Do
                        Bas = Pnt : Pnt = Sec.Value
                    End If
                    Val = Math.Atan2(Pnt.Y - Bas.Y, Pnt.X - Bas.X)
                Else
                    Dim Kw As String = options.ActiveKeywords().Match(Inp)
                    If Kw IsNot Nothing Then Return New PromptDoubleResult(PromptStatus.Keyword, Kw, 0)
                    WriteMessage(vbLf & "Requires valid numeric angle or second point.")
                    Continue Do
                End If
                If options.UseAngleBase Then Val -= AngBas
                Val = Val Mod (2 * Math.PI)
                If Val < 0 Then Val += 2 * Math.PI
                Return New PromptDoubleResult(PromptStatus.OK, "", Val)
            Loop
        End Function

        ''' <summary>The line typed (up to its first space unless AllowSpaces); empty is OK with "" or the default.</summary>
        Public Function GetString(options As PromptStringOptions) As PromptResult
            Dim Inp As String = Ask(options)
            If Inp Is Nothing Then Return New PromptResult(PromptStatus.Cancel, "")
            If Inp = "" AndAlso options.UseDefaultValue Then Return New PromptResult(PromptStatus.OK, options.DefaultValue)
            If Not options.AllowSpaces AndAlso Inp.Contains(" ") Then Inp = Inp.Substring(0, Inp.IndexOf(" "c))
            Return New PromptResult(PromptStatus.OK, Inp)
        End Function

        ''' <summary>One of the keywords (its global name); empty is the default keyword, or None.</summary>
        Public Function GetKeywords(options As PromptKeywordOptions) As PromptResult
            Do
                Dim Inp As String = Ask(options)
                If Inp Is Nothing Then Return New PromptResult(PromptStatus.Cancel, "")
                If Inp = "" Then
                    If options.Keywords.Default <> "" Then Return New PromptResult(PromptStatus.OK, options.Keywords.Default)
                    If options.AllowNone Then Return New PromptResult(PromptStatus.None, "")
                    WriteMessage(vbLf & "Invalid option keyword.")
                    Continue Do
                End If
                Dim Kw As String = options.ActiveKeywords().Match(Inp)
                If Kw IsNot Nothing Then Return New PromptResult(PromptStatus.OK, Kw)
                WriteMessage(vbLf & "Invalid option keyword.")
            Loop
        End Function

#End Region

#Region "Entities"

        Public Function GetEntity(message As String) As PromptEntityResult
            Return GetEntity(New PromptEntityOptions(message))
        End Function

        ''' <summary>An entity of model space or a layout, named by its handle, optionally followed by the picked x,y.</summary>
        Public Function GetEntity(options As PromptEntityOptions) As PromptEntityResult
            Do
                Dim Inp As String = Ask(options)
                If Inp Is Nothing Then Return New PromptEntityResult(PromptStatus.Cancel, "", ObjectId.Null, Nothing)
                If Inp = "" Then
                    If options.Keywords.Default <> "" Then Return New PromptEntityResult(PromptStatus.Keyword, options.Keywords.Default, ObjectId.Null, Nothing)
                    Return New PromptEntityResult(PromptStatus.None, "", ObjectId.Null, Nothing)
                End If
                Dim Kw As String = options.ActiveKeywords().Match(Inp)
                If Kw IsNot Nothing Then Return New PromptEntityResult(PromptStatus.Keyword, Kw, ObjectId.Null, Nothing)
                Dim Ent As Entity = Nothing
                Dim Pik As Point3d
                If Not ParsePick(Inp, Ent, Pik) OrElse Not IsInLayout(Ent) Then
                    WriteMessage(vbLf & "*Invalid selection*" & vbLf & "Expects an entity handle, optionally followed by the picked point.")
                    Continue Do
                End If
                If Not options.IsAllowed(Ent) Then
                    WriteMessage(If(options.RejectMessage = "", vbLf & "*Invalid selection*", options.RejectMessage))
                    Continue Do
                End If
                Return New PromptEntityResult(PromptStatus.OK, "", Ent.ObjectId, Pik)
            Loop
        End Function

        ''' <summary>
        ''' An entity of any block, named by its handle (and optionally the picked x,y); its
        ''' containers are the block references that show the block it lies in.
        ''' </summary>
        Public Function GetNestedEntity(options As PromptNestedEntityOptions) As PromptNestedEntityResult
            Do
                Dim Inp As String = Ask(options)
                If Inp Is Nothing Then Return New PromptNestedEntityResult(PromptStatus.Cancel, "", ObjectId.Null, Nothing, Nothing)
                If Inp = "" Then
                    If options.Keywords.Default <> "" Then Return New PromptNestedEntityResult(PromptStatus.Keyword, options.Keywords.Default, ObjectId.Null, Nothing, Nothing)
                    Return New PromptNestedEntityResult(PromptStatus.None, "", ObjectId.Null, Nothing, Nothing)
                End If
                Dim Kw As String = options.ActiveKeywords().Match(Inp)
                If Kw IsNot Nothing Then Return New PromptNestedEntityResult(PromptStatus.Keyword, Kw, ObjectId.Null, Nothing, Nothing)
                Dim Ent As Entity = Nothing
                Dim Pik As Point3d
                If Not ParsePick(Inp, Ent, Pik) Then
                    WriteMessage(vbLf & "*Invalid selection*" & vbLf & "Expects an entity handle, optionally followed by the picked point.")
                    Continue Do
                End If
                Dim Cont As List(Of ObjectId)
                If Inp.Trim().Contains(" ") Then
                    Dim Dummy As Point3d
                    Cont = Containers(Ent, Dummy)
                Else
                    Cont = Containers(Ent, Pik)
                End If
                Return New PromptNestedEntityResult(PromptStatus.OK, "", Ent.ObjectId, Pik, Cont.ToArray())
            Loop
        End Function

        ''' <summary>Reads "handle" or "handle x,y[,z]": the entity and the picked point.</summary>
        Private Function ParsePick(inp As String, ByRef ent As Entity, ByRef picked As Point3d) As Boolean
            Dim Toks As String() = inp.Split(New Char() {" "c, vbTab(0)}, 2, StringSplitOptions.RemoveEmptyEntries)
            ent = EntityOfHandle(Toks(0))
            If ent Is Nothing Then Return False
            If Toks.Length > 1 Then
                If Not ParsePoint(Toks(1), picked) Then Return False
            Else
                picked = PointOn(ent)
            End If
            Return True
        End Function

#End Region

#Region "Selections"

        ''' <summary>Keeps the entities that pass the filter; Error with no set when none is left.</summary>
        Private Function SelectionOf(ents As IEnumerable(Of Entity), filter As SelectionFilter) As PromptSelectionResult
            Dim Ids As List(Of ObjectId) = ents.Where(Function(E) filter Is Nothing OrElse filter.Matches(E)).Select(Function(E) E.ObjectId).ToList()
            If Ids.Count = 0 Then Return New PromptSelectionResult(PromptStatus.Error, Nothing)
            Return New PromptSelectionResult(PromptStatus.OK, New SelectionSet(Ids))
        End Function

        Public Function GetSelection() As PromptSelectionResult
            Return GetSelection(New PromptSelectionOptions(), Nothing)
        End Function

        Public Function GetSelection(filter As SelectionFilter) As PromptSelectionResult
            Return GetSelection(New PromptSelectionOptions(), filter)
        End Function

        ''' <summary>
        ''' ALL (every entity of the layouts), L or Last (the entity drawn last) or entity handles separated by
        ''' spaces or commas; the filter then keeps the matching ones. An empty answer is None.
        ''' </summary>
        Public Function GetSelection(options As PromptSelectionOptions, filter As SelectionFilter) As PromptSelectionResult
            Dim Msg As String = If(String.IsNullOrEmpty(options.MessageForAdding), vbLf & "Select objects: ", options.MessageForAdding)
            Do
                Dim Inp As String = CadHost.HostIO.Prompt(Msg)
                If Inp Is Nothing Then Return New PromptSelectionResult(PromptStatus.Cancel, Nothing)
                If Inp = "" Then Return New PromptSelectionResult(PromptStatus.None, Nothing)
                Dim Ents As New List(Of Entity)
                If Inp.Equals("ALL", StringComparison.OrdinalIgnoreCase) Then
                    Ents = LayoutEntities()
                ElseIf {"L", "LAST"}.Contains(Inp.TrimStart("_"c).ToUpperInvariant()) Then
                    ' Last: the entity drawn last.
                    Ents = LayoutEntities().OrderBy(Function(E) E.Handle.Value).Reverse().Take(1).ToList()
                Else
                    Dim Bad As String = Nothing
                    For Each Tok As String In Inp.Split(New Char() {" "c, ","c, vbTab(0)}, StringSplitOptions.RemoveEmptyEntries)
                        Dim Ent As Entity = EntityOfHandle(Tok)
                        If Ent Is Nothing OrElse Not IsInLayout(Ent) Then Bad = Tok : Exit For
                        If Not Ents.Contains(Ent) Then Ents.Add(Ent)
                    Next
                    If Bad IsNot Nothing Then
                        WriteMessage(vbLf & "*Invalid selection*" & vbLf & "Expects ALL or entity handles; " & Bad & " is none.")
                        Continue Do
                    End If
                End If
                If options.SingleOnly AndAlso Ents.Count > 1 Then Ents = Ents.Take(1).ToList()
                Dim Res As PromptSelectionResult = SelectionOf(Ents, filter)
                WriteMessage(vbLf & If(Res.Value Is Nothing, 0, Res.Value.Count).ToString() & " found")
                Return Res
            Loop
        End Function

        ''' <summary>Every entity of model space and the layouts that passes the filter.</summary>
        Public Function SelectAll(filter As SelectionFilter) As PromptSelectionResult
            Return SelectionOf(LayoutEntities(), filter)
        End Function

        ''' <summary>The selection made before the command (pickfirst); Error when there is none.</summary>
        Public Function SelectImplied() As PromptSelectionResult
            Dim Ents = Implied.Select(Function(Id) EntityOfHandle(Id.Handle.Value.ToString("X"))).Where(Function(E) E IsNot Nothing).ToList()
            Return SelectionOf(Ents, Nothing)
        End Function

        Public Sub SetImpliedSelection(selectionSet As SelectionSet)
            SetImpliedSelection(If(selectionSet Is Nothing, New ObjectId() {}, selectionSet.GetObjectIds()))
        End Sub

        Friend Sub SetImpliedSelection(selectedObjects As ObjectId())
            Implied = New List(Of ObjectId)(If(selectedObjects, New ObjectId() {}))
            Document.OnImpliedSelectionChanged()
        End Sub

#End Region

#Region "Screen"

        ''' <summary>What the drawable overrules drew for each entity at the last regen.</summary>
        Friend ReadOnly Drawn As New Dictionary(Of ObjectId, Teigha.GraphicsInterface.WorldDraw)

        ''' <summary>
        ''' Redraws the drawing: the temporary vectors go, and each entity of the layouts that a
        ''' drawable overrule applies to is drawn through it.
        ''' </summary>
        Public Sub Regen()
            Vectors.Clear()
            Drawn.Clear()
            For Each Ent As Entity In LayoutEntities()
                Dim Ovr As Teigha.GraphicsInterface.DrawableOverrule = Teigha.Runtime.Overrule.Applied(Of Teigha.GraphicsInterface.DrawableOverrule)(Ent)
                If Ovr Is Nothing Then Continue For
                Dim Wd As New Teigha.GraphicsInterface.WorldDraw()
                Ovr.WorldDraw(Ent, Wd)
                Drawn(Ent.ObjectId) = Wd
            Next
            Core.Application.UpdateScreen()
        End Sub

        Public Sub UpdateScreen()
            Core.Application.UpdateScreen()
        End Sub

        ''' <summary>Draws a temporary vector, gone at the next regen.</summary>
        Public Sub DrawVector(from As Point3d, [to] As Point3d, color As Integer, drawHighlighted As Boolean)
            ' The drawHighlighted argument is ignored here, and the vector is only recorded,
            ' unlike the host editor, which draws the temporary vector on screen and highlights it
            ' when drawHighlighted is true.
            Vectors.Add(Tuple.Create(from, [to], color))
        End Sub

        Public Sub TurnForcedPickOn()
            ForcedPick = True
        End Sub

        Public Sub TurnForcedPickOff()
            ForcedPick = False
        End Sub

        Friend Property ForcedPick As Boolean

#End Region

    End Class

End Namespace
