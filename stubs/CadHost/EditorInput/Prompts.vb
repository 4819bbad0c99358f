' Stand-in for the CAD host (not the real host API): prompt options and results of the command line editor.
Imports Teigha.DatabaseServices
Imports Teigha.Geometry

Namespace IntelliCAD.EditorInput

    Public Enum PromptStatus
        Cancel = -5002
        None = 5000
        [Error] = -5001
        Keyword = -5005
        Modeless = 5027
        Other = 5028
        OK = 5100
    End Enum

    ''' <summary>One keyword of a prompt: the name returned and the name typed.</summary>
    Partial Public Class Keyword
        Public Property GlobalName As String
        Public Property LocalName As String
        Public Property DisplayName As String

        Friend Sub New(globalName As String, localName As String, displayName As String)
            Me.GlobalName = globalName : Me.LocalName = localName : Me.DisplayName = displayName
        End Sub
    End Class

    ''' <summary>The keywords a prompt accepts; Default is taken on an empty answer.</summary>
    Partial Public Class Keywords
        Implements IEnumerable

        Private ReadOnly Lst As New List(Of Keyword)

        ''' <summary>The default keyword's global name ("" for none).</summary>
        Public Property [Default] As String = ""

        Public Sub Add(globalName As String)
            Add(globalName, globalName, globalName)
        End Sub

        Public Sub Add(globalName As String, localName As String)
            Add(globalName, localName, localName)
        End Sub

        Public Sub Add(globalName As String, localName As String, displayName As String)
            Lst.Add(New Keyword(globalName, localName, displayName))
        End Sub

        Public ReadOnly Property Count As Integer
            Get
                Return Lst.Count
            End Get
        End Property

        ''' <summary>The keywords as the prompt shows them: "[A/B/C]".</summary>
        Friend Function GetDisplayString(showNoDefault As Boolean) As String
            Dim Vis = Lst.Select(Function(K) K.DisplayName).ToList()
            If Vis.Count = 0 Then Return ""
            Dim Txt As String = "[" & String.Join("/", Vis) & "]"
            If Not showNoDefault AndAlso Me.Default <> "" Then Txt &= " <" & Me.Default & ">"
            Return Txt
        End Function

        Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
            Return Lst.GetEnumerator()
        End Function

        ''' <summary>
        ''' The global name of the keyword the input stands for: the whole local name, its capital
        ''' letters (the short form "X" of "eXit"), or a prefix that only one keyword has; any case.
        ''' </summary>
        Friend Function Match(input As String) As String
            Dim Inp As String = input.Trim()
            ' A leading underscore names a keyword by its global name, as scripts do ("_P").
            If Inp.StartsWith("_") Then Inp = Inp.Substring(1)
            If Inp = "" Then Return Nothing
            For Each K In Lst
                If String.Equals(K.LocalName, Inp, StringComparison.OrdinalIgnoreCase) OrElse String.Equals(K.GlobalName, Inp, StringComparison.OrdinalIgnoreCase) Then Return K.GlobalName
            Next
            For Each K In Lst
                Dim Caps As String = New String(K.LocalName.Where(Function(C) Char.IsUpper(C) OrElse Char.IsDigit(C)).ToArray())
                If Caps <> "" AndAlso Caps.Length < K.LocalName.Length AndAlso String.Equals(Caps, Inp, StringComparison.OrdinalIgnoreCase) Then Return K.GlobalName
            Next
            Dim Pre = Lst.Where(Function(K) K.LocalName.StartsWith(Inp, StringComparison.OrdinalIgnoreCase)).ToList()
            If Pre.Count = 1 Then Return Pre(0).GlobalName
            Return Nothing
        End Function
    End Class

    ''' <summary>What every prompt has: its message and keywords.</summary>
    Partial Public Class PromptOptions
        Public Property Message As String = ""
        Public ReadOnly Property Keywords As New Keywords()

        Public Sub New(message As String)
            Me.Message = message
        End Sub

        ''' <summary>The keywords written in the message as "[Yes/No]".</summary>
        Friend Shared Function KeywordsInMessage(msg As String) As List(Of String)
            Dim Res As New List(Of String)
            Dim St As Integer = msg.LastIndexOf("["c)
            Dim En As Integer = msg.LastIndexOf("]"c)
            If St < 0 OrElse En < St Then Return Res
            For Each Part As String In msg.Substring(St + 1, En - St - 1).Split("/"c)
                If Part.Trim() <> "" Then Res.Add(Part.Trim())
            Next
            Return Res
        End Function

        ''' <summary>The keywords in force: those added, else those written in the message.</summary>
        Friend Function ActiveKeywords() As Keywords
            If Keywords.Count > 0 Then Return Keywords
            Dim Kws As New Keywords()
            For Each K As String In KeywordsInMessage(Message) : Kws.Add(K) : Next
            Return Kws
        End Function

        ''' <summary>The default shown in angle brackets, or Nothing.</summary>
        Friend Overridable Function DefaultText() As String
            Return Nothing
        End Function

        ''' <summary>The message as the command line shows it, with keywords and default appended.</summary>
        Friend Function PromptText() As String
            Dim Msg As String = Message
            Dim Extra As String = ""
            If Keywords.Count > 0 AndAlso Not Msg.Contains("[") Then Extra = " " & Keywords.GetDisplayString(True)
            Dim Def As String = DefaultText()
            If Def Is Nothing AndAlso Keywords.Default <> "" Then Def = Keywords.Default
            If Def IsNot Nothing AndAlso Not Msg.Contains("<") Then Extra &= " <" & Def & ">"
            If Extra = "" Then Return Msg
            Dim Bas As String = Msg.TrimEnd()
            Dim Col As Boolean = Bas.EndsWith(":")
            If Col Then Bas = Bas.Substring(0, Bas.Length - 1).TrimEnd()
            Return Bas & Extra & ": "
        End Function
    End Class

    Partial Public Class PromptEditorOptions
        Inherits PromptOptions

        Protected Sub New(message As String)
            MyBase.New(message)
        End Sub

    End Class

    ''' <summary>Options of GetCorner: the first corner is the base point.</summary>
    Partial Public Class PromptCornerOptions
        Inherits PromptEditorOptions

        Public Property BasePoint As Point3d
        Public Property AllowNone As Boolean
        Public Property AllowArbitraryInput As Boolean

        Public Sub New(message As String, basePoint As Point3d)
            MyBase.New(message)
            Me.BasePoint = basePoint
        End Sub

        Protected Sub New(message As String)
            MyBase.New(message)
        End Sub

    End Class

    ''' <summary>Options of GetPoint; with UseBasePoint, @dx,dy is taken from BasePoint.</summary>
    Partial Public Class PromptPointOptions
        Inherits PromptCornerOptions

        Public Property UseBasePoint As Boolean

        Public Sub New(message As String)
            MyBase.New(message)
        End Sub

    End Class

    ''' <summary>What GetDouble, GetInteger and GetDistance check on a typed number.</summary>
    Partial Public Class PromptNumericalOptions
        Inherits PromptEditorOptions

        Public Property AllowNone As Boolean
        Public Property AllowZero As Boolean = True
        Public Property AllowNegative As Boolean = True
        Public Property UseDefaultValue As Boolean

        Protected Sub New(message As String)
            MyBase.New(message)
        End Sub

    End Class

    Partial Public Class PromptDoubleOptions
        Inherits PromptNumericalOptions

        Private DefVal As Double

        Public Sub New(message As String)
            MyBase.New(message)
        End Sub

        ''' <summary>The value of an empty answer; setting it also sets UseDefaultValue.</summary>
        Public Property DefaultValue As Double
            Get
                Return DefVal
            End Get
            Set(value As Double)
                DefVal = value : UseDefaultValue = True
            End Set
        End Property

        Friend Overrides Function DefaultText() As String
            If Not UseDefaultValue Then Return Nothing
            Return CadHost.HostIO.Fmt(DefVal)
        End Function
    End Class

    ''' <summary>Options of GetDistance: a number, or a point whose distance from BasePoint counts.</summary>
    Partial Public Class PromptDistanceOptions
        Inherits PromptDoubleOptions

        Public Property BasePoint As Point3d
        Public Property UseBasePoint As Boolean
        Public Property Only2d As Boolean

        Public Sub New(message As String)
            MyBase.New(message)
        End Sub

    End Class

    Partial Public Class PromptIntegerOptions
        Inherits PromptNumericalOptions

        Private DefVal As Integer

        Public Property LowerLimit As Integer = Integer.MinValue
        Public Property UpperLimit As Integer = Integer.MaxValue

        Public Sub New(message As String)
            MyBase.New(message)
        End Sub

        ''' <summary>The value of an empty answer; setting it also sets UseDefaultValue.</summary>
        Public Property DefaultValue As Integer
            Get
                Return DefVal
            End Get
            Set(value As Integer)
                DefVal = value : UseDefaultValue = True
            End Set
        End Property

        Friend Overrides Function DefaultText() As String
            If Not UseDefaultValue Then Return Nothing
            Return DefVal.ToString(Globalization.CultureInfo.InvariantCulture)
        End Function
    End Class

    ''' <summary>Options of GetAngle: degrees typed, radians returned; or a point seen from BasePoint.</summary>
    Partial Public Class PromptAngleOptions
        Inherits PromptNumericalOptions

        Private DefVal As Double

        ''' <summary>The angle (radians) of an empty answer; setting it also sets UseDefaultValue.</summary>
        Public Property DefaultValue As Double
            Get
                Return DefVal
            End Get
            Set(value As Double)
                DefVal = value : UseDefaultValue = True
            End Set
        End Property

        Friend Overrides Function DefaultText() As String
            If Not UseDefaultValue Then Return Nothing
            Return CadHost.HostIO.Fmt(DefVal * 180.0 / Math.PI)
        End Function

        Public Property BasePoint As Point3d
        Public Property UseBasePoint As Boolean
        ''' <summary>When True, the angle returned is measured from ANGBASE, else from east.</summary>
        Public Property UseAngleBase As Boolean

        Public Sub New(message As String)
            MyBase.New(message)
        End Sub
    End Class

    Partial Public Class PromptStringOptions
        Inherits PromptEditorOptions

        Private DefVal As String = ""

        ''' <summary>When False, the answer ends at its first space.</summary>
        Public Property AllowSpaces As Boolean
        Public Property UseDefaultValue As Boolean

        Public Sub New(message As String)
            MyBase.New(message)
        End Sub

        ''' <summary>The text of an empty answer; setting it also sets UseDefaultValue.</summary>
        Public Property DefaultValue As String
            Get
                Return DefVal
            End Get
            Set(value As String)
                DefVal = value : UseDefaultValue = True
            End Set
        End Property

        Friend Overrides Function DefaultText() As String
            If Not UseDefaultValue OrElse String.IsNullOrEmpty(DefVal) Then Return Nothing
            Return DefVal
        End Function
    End Class

    Partial Public Class PromptKeywordOptions
        Inherits PromptOptions

        Public Property AllowNone As Boolean

        Public Sub New(message As String)
            MyBase.New(message)
        End Sub

    End Class

    ''' <summary>Options of GetEntity: the entity is named by its handle.</summary>
    Partial Public Class PromptEntityOptions
        Inherits PromptEditorOptions

        Friend ReadOnly AllowedClasses As New List(Of KeyValuePair(Of Type, Boolean))
        Friend RejectMessage As String = ""

        Public Property AllowNone As Boolean
        Public Property AllowObjectOnLockedLayer As Boolean = True

        Public Sub New(message As String)
            MyBase.New(message)
        End Sub

        ''' <summary>The message shown when the entity is not of an allowed class.</summary>
        Public Sub SetRejectMessage(message As String)
            RejectMessage = message
        End Sub

        ''' <summary>Allows entities of this class (exactMatch) or of it and its subclasses.</summary>
        Public Sub AddAllowedClass(type As Type, exactMatch As Boolean)
            AllowedClasses.Add(New KeyValuePair(Of Type, Boolean)(type, exactMatch))
        End Sub

        Friend Function IsAllowed(ent As DBObject) As Boolean
            If AllowedClasses.Count = 0 Then Return True
            Dim T As Type = ent.GetType()
            Return AllowedClasses.Any(Function(Kv) If(Kv.Value, T Is Kv.Key, Kv.Key.IsAssignableFrom(T)))
        End Function
    End Class

    ''' <summary>Options of GetNestedEntity: the entity may sit in a block.</summary>
    Partial Public Class PromptNestedEntityOptions
        Inherits PromptOptions

        Public Property AllowNone As Boolean

        Public Sub New(message As String)
            MyBase.New(message)
        End Sub

    End Class

    ''' <summary>Options of GetSelection.</summary>
    Partial Public Class PromptSelectionOptions
        Public Property MessageForAdding As String = ""
        Public Property SingleOnly As Boolean

        Public Sub New()
        End Sub
    End Class

    ''' <summary>A prompt's outcome; StringResult holds a keyword or the text typed.</summary>
    Partial Public Class PromptResult
        Public ReadOnly Property Status As PromptStatus
        Public ReadOnly Property StringResult As String

        Friend Sub New(status As PromptStatus, text As String)
            Me.Status = status : StringResult = If(text, "")
        End Sub

        Public Overrides Function ToString() As String
            Return "(" & Status.ToString() & "," & StringResult & ")"
        End Function
    End Class

    Partial Public Class PromptPointResult
        Inherits PromptResult

        Public ReadOnly Property Value As Point3d

        Friend Sub New(status As PromptStatus, text As String, value As Point3d)
            MyBase.New(status, text)
            Me.Value = value
        End Sub
    End Class

    Partial Public Class PromptDoubleResult
        Inherits PromptResult

        Public ReadOnly Property Value As Double

        Friend Sub New(status As PromptStatus, text As String, value As Double)
            MyBase.New(status, text)
            Me.Value = value
        End Sub
    End Class

    Partial Public Class PromptIntegerResult
        Inherits PromptResult

        Public ReadOnly Property Value As Integer

        Friend Sub New(status As PromptStatus, text As String, value As Integer)
            MyBase.New(status, text)
            Me.Value = value
        End Sub
    End Class

    Partial Public Class PromptEntityResult
        Inherits PromptResult

        Public ReadOnly Property ObjectId As ObjectId
        ''' <summary>The point typed after the handle, or a point of the entity.</summary>
        Public ReadOnly Property PickedPoint As Point3d

        Friend Sub New(status As PromptStatus, text As String, id As ObjectId, picked As Point3d)
            MyBase.New(status, text)
            ObjectId = id : PickedPoint = picked
        End Sub
    End Class

    Partial Public Class PromptNestedEntityResult
        Inherits PromptEntityResult

        Private ReadOnly Cont As ObjectId()

        Friend Sub New(status As PromptStatus, text As String, id As ObjectId, picked As Point3d, containers As ObjectId())
            MyBase.New(status, text, id, picked)
            Cont = If(containers, New ObjectId() {})
        End Sub

        ''' <summary>The block references holding the entity, innermost first.</summary>
        Public Function GetContainers() As ObjectId()
            Return CType(Cont.Clone(), ObjectId())
        End Function
    End Class

    Partial Public Class PromptSelectionResult
        Inherits PromptResult

        ''' <summary>The selected objects; Nothing when nothing was selected.</summary>
        Public ReadOnly Property Value As SelectionSet

        Friend Sub New(status As PromptStatus, value As SelectionSet)
            MyBase.New(status, "")
            Me.Value = value
        End Sub
    End Class

End Namespace
