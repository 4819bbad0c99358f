' Stand-in for the CAD host (not the real host API): services (working database, symbol names, units), ids mapping and summary info.
Namespace Teigha.DatabaseServices

    ''' <summary>The file formats a drawing is saved in (numbers as the host gives them).</summary>
    Public Enum DwgVersion
        vAC12 = 16
        vAC13 = 19
        vAC14 = 21
        vAC15 = 23
        vAC18 = 25
        vAC21 = 27
        vAC24 = 29
        vAC27 = 31
        vAC32 = 33
        Current = 33
        Newest = 33
    End Enum

    Public Enum FileOpenMode
        OpenForReadAndReadShare = 1
        OpenForReadAndWriteNoShare = 2
        OpenForReadAndAllShare = 3
        OpenTryForReadShare = 4
    End Enum

    ''' <summary>Drawing units (INSUNITS), with the host's numbers.</summary>
    Public Enum UnitsValue
        Undefined = 0
        Inches = 1
        Feet = 2
        Miles = 3
        Millimeters = 4
        Centimeters = 5
        Meters = 6
        Kilometers = 7
        MicroInches = 8
        Mils = 9
        Yards = 10
        Angstroms = 11
        Nanometers = 12
        Microns = 13
        Decimeters = 14
        Dekameters = 15
        Hectometers = 16
        Gigameters = 17
        Astronomical = 18
        LightYears = 19
        Parsecs = 20
        USSurveyFeet = 21
        USSurveyInch = 22
        USSurveyYard = 23
        USSurveyMile = 24
    End Enum

    ''' <summary>Conversion between drawing units.</summary>
    Partial Public NotInheritable Class UnitsConverter
        Private Sub New()
        End Sub

        ''' <summary>Metres in one unit, by UnitsValue number.</summary>
        Private Shared ReadOnly Meters As Double() = {
            1.0, 0.0254, 0.3048, 1609.344, 0.001, 0.01, 1.0, 1000.0, 0.0000000254, 0.0000254, 0.9144,
            0.0000000001, 0.000000001, 0.000001, 0.1, 10.0, 100.0, 1000000000.0, 149597870700.0,
            9460730472580800.0, 30856775814913673.0, 1200.0 / 3937.0, 100.0 / 3937.0, 3600.0 / 3937.0, 6336000.0 / 3937.0}

        ''' <summary>The factor that turns a length in one unit into the other; 1 when either is Undefined.</summary>
        Public Shared Function GetConversionFactor(fromUnits As UnitsValue, toUnits As UnitsValue) As Double
            If fromUnits = UnitsValue.Undefined OrElse toUnits = UnitsValue.Undefined Then Return 1.0
            Return Meters(CInt(fromUnits)) / Meters(CInt(toUnits))
        End Function
    End Class

    ''' <summary>The host's services: the working database (the active drawing's, unless set) and file search.</summary>
    Partial Public Class HostApplicationServices
        Private Shared Wdb As Database
        Private Shared Cur As New HostApplicationServices()

        Protected Sub New()
        End Sub

        Public Shared ReadOnly Property Current As HostApplicationServices
            Get
                Return Cur
            End Get
        End Property

        ''' <summary>The database commands work on: the active document's, or the one set here.</summary>
        Public Shared Property WorkingDatabase As Database
            Get
                If Wdb IsNot Nothing Then Return Wdb
                Return IntelliCAD.ApplicationServices.Core.Application.DocumentManager.MdiActiveDocument?.Database
            End Get
            Set(value As Database)
                Dim Act As Database = IntelliCAD.ApplicationServices.Core.Application.DocumentManager.MdiActiveDocument?.Database
                Wdb = If(value Is Act, Nothing, value)
            End Set
        End Property

        ''' <summary>The full path of a file: as given, beside the drawing, in the current folder or beside the host; throws eFileNotFound.</summary>
        Public Function FindFile(fileName As String, database As Database, hint As FindFileHint) As String
            ' The hint argument takes no part in this stub's search, unlike the host, which uses
            ' it to decide which configured search paths to look in for fonts, images, xrefs and
            ' other files. Here the only places tried are the name as given, then the drawing's
            ' folder, the current folder and the application folder.
            Dim Dirs As New List(Of String)
            If database IsNot Nothing AndAlso Not String.IsNullOrEmpty(database.Filename) Then Dirs.Add(IO.Path.GetDirectoryName(IO.Path.GetFullPath(database.Filename)))
            Dirs.Add(Environment.CurrentDirectory)
            Dirs.Add(AppDomain.CurrentDomain.BaseDirectory)
            If IO.File.Exists(fileName) Then Return IO.Path.GetFullPath(fileName)
            For Each Fld In Dirs
                Dim Pth As String = IO.Path.Combine(Fld, IO.Path.GetFileName(fileName))
                If IO.File.Exists(Pth) Then Return Pth
            Next
            Throw New Teigha.Runtime.Exception(Teigha.Runtime.ErrorStatus.FileNotFound, "File not found: " & fileName)
        End Function
    End Class

    Public Enum FindFileHint
        [Default] = 0
        FontFile = 1
        CompiledShapeFile = 2
        TrueTypeFontFile = 3
        EmbeddedImageFile = 4
        XRefDrawing = 5
        PatternFile = 6
        ArxApplication = 7
        FontMapFile = 8
        UnderlayFile = 9
    End Enum

    ''' <summary>Symbol name rules and the ids of the standard records.</summary>
    Partial Public NotInheritable Class SymbolUtilityServices
        Private Sub New()
        End Sub

        Public Const BlockModelSpaceName As String = "*Model_Space"
        Public Const BlockPaperSpaceName As String = "*Paper_Space"
        Public Const LinetypeContinuousName As String = "Continuous"
        Public Const LinetypeByLayerName As String = "ByLayer"
        Public Const LinetypeByBlockName As String = "ByBlock"
        Public Const LayerZeroName As String = "0"
        Public Const TextStyleStandardName As String = "Standard"

        Private Const BadChars As String = "<>/\"":;?*,=`"

        Public Shared Function GetBlockModelSpaceId(db As Database) As ObjectId
            Return db.SymbolTableLookup(db.BlockTableId, BlockModelSpaceName)
        End Function

        Public Shared Function GetBlockPaperSpaceId(db As Database) As ObjectId
            Return db.SymbolTableLookup(db.BlockTableId, BlockPaperSpaceName)
        End Function

        Public Shared Function GetLinetypeContinuousId(db As Database) As ObjectId
            Return db.SymbolTableLookup(db.LinetypeTableId, LinetypeContinuousName)
        End Function

        Public Shared Function GetLinetypeByLayerId(db As Database) As ObjectId
            Return db.SymbolTableLookup(db.LinetypeTableId, LinetypeByLayerName)
        End Function

        Public Shared Function GetLinetypeByBlockId(db As Database) As ObjectId
            Return db.SymbolTableLookup(db.LinetypeTableId, LinetypeByBlockName)
        End Function

        Public Shared Function GetLayerZeroId(db As Database) As ObjectId
            Return db.SymbolTableLookup(db.LayerTableId, LayerZeroName)
        End Function

        Public Shared Function GetTextStyleStandardId(db As Database) As ObjectId
            Return db.SymbolTableLookup(db.TextStyleTableId, TextStyleStandardName)
        End Function

        Public Shared Function IsBlockModelSpaceName(name As String) As Boolean
            Return String.Equals(name, BlockModelSpaceName, StringComparison.OrdinalIgnoreCase)
        End Function

        Public Shared Function IsBlockPaperSpaceName(name As String) As Boolean
            Return name IsNot Nothing AndAlso name.StartsWith(BlockPaperSpaceName, StringComparison.OrdinalIgnoreCase)
        End Function

        ''' <summary>True when the name is usable for a symbol table record.</summary>
        Friend Shared Function IsValidName(name As String, allowVerticalBar As Boolean) As Boolean
            If String.IsNullOrEmpty(name) OrElse name.Length > 255 Then Return False
            If name <> name.Trim() Then Return False
            If name.Any(Function(C) BadChars.Contains(C) OrElse Char.IsControl(C)) Then Return False
            If Not allowVerticalBar AndAlso name.Contains("|") Then Return False
            Return True
        End Function

        ''' <summary>Throws eInvalidSymbolTableName when the name has a character symbol names may not have (&lt; &gt; / \ " : ; ? * , = ` and | unless allowed), is empty or too long.</summary>
        Public Shared Sub ValidateSymbolName(name As String, allowVerticalBar As Boolean)
            If Not IsValidName(name, allowVerticalBar) Then Throw New Teigha.Runtime.Exception(Teigha.Runtime.ErrorStatus.InvalidSymbolTableName, "eInvalidSymbolTableName")
        End Sub

        ''' <summary>The name with each forbidden character replaced by an underscore.</summary>
        Public Shared Function RepairSymbolName(name As String, allowVerticalBar As Boolean) As String
            If name Is Nothing Then Return ""
            Dim Chars As Char() = name.Trim().ToCharArray()
            For I As Integer = 0 To Chars.Length - 1
                If BadChars.Contains(Chars(I)) OrElse Char.IsControl(Chars(I)) OrElse (Not allowVerticalBar AndAlso Chars(I) = "|"c) Then Chars(I) = "_"c
            Next
            Return New String(Chars)
        End Function
    End Class

    ''' <summary>An original id and its copy, as a deep clone records them.</summary>
    Partial Public Structure IdPair
        Public ReadOnly Property Key As ObjectId
        Public ReadOnly Property Value As ObjectId
        Public ReadOnly Property IsCloned As Boolean
        Public ReadOnly Property IsPrimary As Boolean
        Public ReadOnly Property IsOwnerXlated As Boolean

        Public Sub New(key As ObjectId, value As ObjectId, isCloned As Boolean, isPrimary As Boolean, isOwnerXlated As Boolean)
            Me.Key = key : Me.Value = value : Me.IsCloned = isCloned : Me.IsPrimary = isPrimary : Me.IsOwnerXlated = isOwnerXlated
        End Sub
    End Structure

    ''' <summary>The originals and copies of a deep clone.</summary>
    Partial Public Class IdMapping
        Implements IEnumerable(Of IdPair), IDisposable

        Private ReadOnly Pairs As New Dictionary(Of ObjectId, IdPair)

        Public Sub New()
        End Sub

        Public Property OriginalDatabase As Database
        Public Property DestinationDatabase As Database

        Public Sub Add(pair As IdPair)
            Pairs(pair.Key) = pair
        End Sub

        Public Function Contains(key As ObjectId) As Boolean
            Return Pairs.ContainsKey(key)
        End Function

        ''' <summary>The pair of an original id; throws eKeyNotFound when the id was not cloned.</summary>
        Default Public ReadOnly Property Item(key As ObjectId) As IdPair
            Get
                Dim Pair As IdPair
                If Not Pairs.TryGetValue(key, Pair) Then Throw New Teigha.Runtime.Exception(Teigha.Runtime.ErrorStatus.KeyNotFound)
                Return Pair
            End Get
        End Property

        Public Function GetEnumerator() As IEnumerator(Of IdPair) Implements IEnumerable(Of IdPair).GetEnumerator
            Return Pairs.Values.ToList().GetEnumerator()
        End Function

        Private Function GetEnumeratorObj() As IEnumerator Implements IEnumerable.GetEnumerator
            Return GetEnumerator()
        End Function

        ''' <summary>
        ''' Dispose releases nothing in this stub, and the pairs stay usable after it; the host's
        ''' IdMapping wraps a native map that Dispose frees.
        ''' </summary>
        Public Sub Dispose() Implements IDisposable.Dispose
        End Sub
    End Class

    Public Enum SubentityType
        Null = 0
        Face = 1
        Edge = 2
        Vertex = 3
        Mline = 4
        [Class] = 5
    End Enum

    ''' <summary>A part of an entity (face, edge or vertex) by kind and index.</summary>
    Partial Public Structure SubentityId
        Public ReadOnly Property Type As SubentityType
        Public ReadOnly Property IndexPtr As IntPtr

        Public Sub New(type As SubentityType, index As IntPtr)
            Me.Type = type : IndexPtr = index
        End Sub

        Public Sub New(type As SubentityType, index As Integer)
            Me.New(type, New IntPtr(index))
        End Sub
    End Structure

    ''' <summary>A part of an entity reached through a chain of ids (nested block references, then the entity).</summary>
    Partial Public Structure FullSubentityPath
        Private ReadOnly Ids As ObjectId()
        Public ReadOnly Property SubentId As SubentityId

        Public Sub New(objectIds As ObjectId(), subentId As SubentityId)
            Ids = If(objectIds, New ObjectId() {})
            Me.SubentId = subentId
        End Sub

        Public Function GetObjectIds() As ObjectId()
            Return If(Ids, New ObjectId() {}).ToArray()
        End Function
    End Structure

    ''' <summary>A drawing's properties: title, author, comments and custom properties.</summary>
    Partial Public Structure DatabaseSummaryInfo
        Friend TitleV, SubjectV, AuthorV, KeywordsV, CommentsV, LastSavedByV, RevisionNumberV, HyperlinkBaseV As String
        Friend Custom As Dictionary(Of String, String)

        Public ReadOnly Property Title As String
            Get
                Return If(TitleV, "")
            End Get
        End Property

        Public ReadOnly Property Subject As String
            Get
                Return If(SubjectV, "")
            End Get
        End Property

        Public ReadOnly Property Author As String
            Get
                Return If(AuthorV, "")
            End Get
        End Property

        Public ReadOnly Property Keywords As String
            Get
                Return If(KeywordsV, "")
            End Get
        End Property

        Public ReadOnly Property Comments As String
            Get
                Return If(CommentsV, "")
            End Get
        End Property

        Public ReadOnly Property LastSavedBy As String
            Get
                Return If(LastSavedByV, "")
            End Get
        End Property

        Public ReadOnly Property RevisionNumber As String
            Get
                Return If(RevisionNumberV, "")
            End Get
        End Property

        Public ReadOnly Property HyperlinkBase As String
            Get
                Return If(HyperlinkBaseV, "")
            End Get
        End Property

        ''' <summary>A copy of the custom properties (name to value).</summary>
        Public ReadOnly Property CustomPropertyTable As IDictionary
            Get
                Return If(Custom Is Nothing, New Dictionary(Of String, String), New Dictionary(Of String, String)(Custom))
            End Get
        End Property
    End Structure

    ''' <summary>Builds a changed copy of a drawing's summary info.</summary>
    Partial Public Class DatabaseSummaryInfoBuilder
        Public Property Title As String = ""
        Public Property Subject As String = ""
        Public Property Author As String = ""
        Public Property Keywords As String = ""
        Public Property Comments As String = ""
        Public Property LastSavedBy As String = ""
        Public Property RevisionNumber As String = ""
        Public Property HyperlinkBase As String = ""
        Private ReadOnly Custom As New Dictionary(Of String, String)

        Public Sub New()
        End Sub

        Public Sub New(info As DatabaseSummaryInfo)
            Title = info.Title : Subject = info.Subject : Author = info.Author : Keywords = info.Keywords
            Comments = info.Comments : LastSavedBy = info.LastSavedBy : RevisionNumber = info.RevisionNumber
            HyperlinkBase = info.HyperlinkBase
            For Each De As DictionaryEntry In info.CustomPropertyTable : Custom(CStr(De.Key)) = CStr(De.Value) : Next
        End Sub

        ''' <summary>The custom properties; changes here go into ToDatabaseSummaryInfo.</summary>
        Public ReadOnly Property CustomPropertyTable As IDictionary
            Get
                Return Custom
            End Get
        End Property

        Public Function ToDatabaseSummaryInfo() As DatabaseSummaryInfo
            Return New DatabaseSummaryInfo() With {.TitleV = Title, .SubjectV = Subject, .AuthorV = Author, .KeywordsV = Keywords,
                .CommentsV = Comments, .LastSavedByV = LastSavedBy, .RevisionNumberV = RevisionNumber, .HyperlinkBaseV = HyperlinkBase,
                .Custom = New Dictionary(Of String, String)(Custom)}
        End Function
    End Class

End Namespace

Namespace Teigha.GraphicsInterface

    ''' <summary>A font by its face name, with bold, italic, character set and pitch.</summary>
    Partial Public Structure FontDescriptor
        Public ReadOnly Property TypeFace As String
        Public ReadOnly Property Bold As Boolean
        Public ReadOnly Property Italic As Boolean
        Public ReadOnly Property CharacterSet As Integer
        Public ReadOnly Property PitchAndFamily As Integer

        Public Sub New(typeFace As String, bold As Boolean, italic As Boolean, characterSet As Integer, pitchAndFamily As Integer)
            Me.TypeFace = typeFace : Me.Bold = bold : Me.Italic = italic : Me.CharacterSet = characterSet : Me.PitchAndFamily = pitchAndFamily
        End Sub
    End Structure

End Namespace
