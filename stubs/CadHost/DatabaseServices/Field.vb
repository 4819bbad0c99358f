' Stand-in for the CAD host (not the real host API): fields, the live values a text can show (an object's area,
' a point's elevation ...), filed under ACAD_FIELD in the text's extension dictionary.
Imports Teigha.Geometry

Namespace Teigha.DatabaseServices

    ''' <summary>When a field is evaluated, as flags (Automatic is all of them).</summary>
    <Flags>
    Public Enum FieldEvaluationOptions
        Disable = 0
        OnOpen = 1
        OnSave = 2
        OnPlot = 4
        OnEtransmit = 8
        OnRegen = 16
        OnDemand = 32
        Automatic = 63
    End Enum

    ''' <summary>What a field code is given with, as flags.</summary>
    <Flags>
    Public Enum FieldCodeFlags
        FieldCode = 1
        EvaluatedText = 2
        EvaluatedChildren = 4
        ObjectReference = 8
        AddMarkers = 16
        EscapeBackslash = 32
        StripOptions = 64
        PreserveFields = 128
        TextField = 256
        PreserveOptions = 512
        DetachChildren = 1024
        ChildObjectReference = 2048
        ForExpression = 4096
    End Enum

    ''' <summary>A field code with its child fields, which the code names by %&lt;\_FldIdx n&gt;%.</summary>
    Partial Public Class FieldCodeWithChildren
        Implements IDisposable

        Public Property FieldCode As String = ""
        Friend ReadOnly Children As New SortedDictionary(Of Integer, Field)

        Public Sub New()
        End Sub

        Public Sub Add(index As Integer, field As Field)
            Children(index) = field
        End Sub

        Public Sub Dispose() Implements IDisposable.Dispose
        End Sub
    End Class

    ''' <summary>
    ''' A field: a code such as %&lt;\AcObjProp Object(%&lt;\_ObjId 42&gt;%).Area \f "%lu2%pr2"&gt;% and its
    ''' value. Evaluate works the value out (children first) and, for the field a text holds under
    ''' ACAD_FIELD, hands it to the text.
    ''' </summary>
    Partial Public Class Field
        Inherits DBObject

        Private Code As String = ""
        Private Kids As New List(Of Field)
        Private Val As String = ""
        Private IsText As Boolean

        Public Sub New()
        End Sub

        Public Sub New(code As String)
            Me.New(code, False)
        End Sub

        ''' <summary>A field of this code; a text field holds text with fields inside it.</summary>
        Public Sub New(code As String, textField As Boolean)
            Me.Code = If(code, "") : IsText = textField
        End Sub

        Public Property EvaluationOption As FieldEvaluationOptions = FieldEvaluationOptions.Automatic

        Friend Overrides ReadOnly Property DxfName As String
            Get
                Return "FIELD"
            End Get
        End Property

        Public Sub SetFieldCode(code As String)
            AssertWriteEnabled()
            Me.Code = If(code, "")
        End Sub

        ''' <summary>The code, each %&lt;\_FldIdx n&gt;% replaced by child n's code.</summary>
        Public Function GetFieldCode() As String
            Return Expand(Code)
        End Function

        ''' <summary>The code (expanded unless only the raw code is asked for), or the value with EvaluatedText.</summary>
        Public Function GetFieldCode(flags As FieldCodeFlags) As String
            If (flags And FieldCodeFlags.EvaluatedText) <> 0 Then Return Val
            Return Expand(Code)
        End Function

        Private Function Expand(txt As String) As String
            For I As Integer = Kids.Count - 1 To 0 Step -1
                txt = txt.Replace("%<\_FldIdx " & I & ">%", Kids(I).GetFieldCode())
            Next
            Return txt
        End Function

        Public Function GetFieldCodeWithChildren() As FieldCodeWithChildren
            Dim Res As New FieldCodeWithChildren() With {.FieldCode = Code}
            For I As Integer = 0 To Kids.Count - 1 : Res.Add(I, Kids(I)) : Next
            Return Res
        End Function

        Public Sub SetFieldCodeWithChildren(codeWithChildren As FieldCodeWithChildren)
            SetFieldCodeWithChildren(FieldCodeFlags.FieldCode, codeWithChildren)
        End Sub

        ''' <summary>Takes the code and the children (which this field then owns).</summary>
        Public Sub SetFieldCodeWithChildren(flags As FieldCodeFlags, codeWithChildren As FieldCodeWithChildren)
            AssertWriteEnabled()
            Code = If(codeWithChildren.FieldCode, "")
            Kids = codeWithChildren.Children.OrderBy(Function(Kv) Kv.Key).Select(Function(Kv) Kv.Value).ToList()
            For Each Kid In Kids
                If Not ObjectId.IsNull AndAlso Not Kid.ObjectId.IsNull Then Kid.OwnerId = ObjectId
            Next
        End Sub

        Public Function GetChildren() As Field()
            Return Kids.ToArray()
        End Function

        Public Function GetChild(index As Integer) As Field
            Return Kids(index)
        End Function

        Public ReadOnly Property ChildCount As Integer
            Get
                Return Kids.Count
            End Get
        End Property

        ''' <summary>The value of the last evaluation, as text.</summary>
        Public Function GetStringValue() As String
            Return Val
        End Function

        Public ReadOnly Property Value As Object
            Get
                Return Val
            End Get
        End Property

        Public Sub Evaluate()
            Evaluate(CInt(FieldEvaluationOptions.OnDemand), Nothing)
        End Sub

        ''' <summary>Works the value out (children first) and hands it to the text that holds the field.</summary>
        Public Function Evaluate(evalOption As Integer, db As Database) As Integer
            If db Is Nothing Then db = If(Database, HostApplicationServices.WorkingDatabase)
            For Each Kid In Kids : Kid.Evaluate(evalOption, db) : Next
            If Not ObjectId.IsNull Then db?.TransactionManager.TopTransaction?.RecordModified(Me)
            Dim Txt As String = Code
            For I As Integer = 0 To Kids.Count - 1
                Txt = Txt.Replace("%<\_FldIdx " & I & ">%", Kids(I).Val)
            Next
            ' A field that is not a text field is one expression, its %< >% given or left off.
            Val = If(Not IsText AndAlso Not Txt.TrimStart().StartsWith("%<"), EvalCode(Txt, db), EvalText(Txt, db))
            PushToHolder()
            Return 0
        End Function

        ''' <summary>The object whose extension dictionary files this field under ACAD_FIELD, with the key.</summary>
        Private Sub PushToHolder()
            If ObjectId.IsNull OrElse OwnerId.IsNull Then Return
            Dim Db As Database = Database
            Dim FldDic As DBDictionary = TryCast(Db.Lookup(OwnerId.H), DBDictionary)
            If FldDic Is Nothing OrElse FldDic.OwnerId.IsNull Then Return
            Dim Key As String = FldDic.TryNameAt(ObjectId)
            Dim ExtDic As DBDictionary = TryCast(Db.Lookup(FldDic.OwnerId.H), DBDictionary)
            If Key Is Nothing OrElse ExtDic Is Nothing OrElse ExtDic.OwnerId.IsNull Then Return
            If Not String.Equals(ExtDic.TryNameAt(FldDic.ObjectId), "ACAD_FIELD", StringComparison.OrdinalIgnoreCase) Then Return
            Dim Holder As DBObject = Db.Lookup(ExtDic.OwnerId.H)
            If Holder Is Nothing Then Return
            Db.TransactionManager.TopTransaction?.RecordModified(Holder)
            Holder.FieldEvaluated(Key, Val)
        End Sub

        ''' <summary>The text with each field code in it replaced by its value.</summary>
        Private Shared Function EvalText(txt As String, db As Database) As String
            Dim Res As New Text.StringBuilder()
            Dim Pos As Integer = 0
            While Pos < txt.Length
                Dim Beg As Integer = txt.IndexOf("%<", Pos, StringComparison.Ordinal)
                If Beg < 0 Then Res.Append(txt.Substring(Pos)) : Exit While
                Res.Append(txt.Substring(Pos, Beg - Pos))
                Dim Fin As Integer = MatchEnd(txt, Beg)
                If Fin < 0 Then Res.Append(txt.Substring(Beg)) : Exit While
                Res.Append(EvalCode(txt.Substring(Beg + 2, Fin - Beg - 2), db))
                Pos = Fin + 2
            End While
            Return Res.ToString()
        End Function

        ''' <summary>The index of the "&gt;%" that closes the "%&lt;" at beg, nested codes skipped; -1 if none.</summary>
        Private Shared Function MatchEnd(txt As String, beg As Integer) As Integer
            Dim Depth As Integer = 0
            Dim I As Integer = beg
            While I < txt.Length - 1
                If txt(I) = "%"c AndAlso txt(I + 1) = "<"c Then
                    Depth += 1 : I += 2
                ElseIf txt(I) = ">"c AndAlso txt(I + 1) = "%"c Then
                    Depth -= 1
                    If Depth = 0 Then Return I
                    I += 2
                Else
                    I += 1
                End If
            End While
            Return -1
        End Function

        ''' <summary>The value of one code (without its %&lt; &gt;%).</summary>
        Private Shared Function EvalCode(code As String, db As Database) As String
            Dim Inner As String = code.Trim()
            If Inner.StartsWith("\_ObjId ", StringComparison.OrdinalIgnoreCase) Then Return Inner.Substring(8).Trim()
            Inner = EvalText(Inner, db)
            If Inner.StartsWith("\AcObjProp", StringComparison.OrdinalIgnoreCase) Then Return ObjProp(Inner, db)
            If Inner.StartsWith("\AcVar", StringComparison.OrdinalIgnoreCase) Then Return SysVar(Inner, db)
            Return "####"
        End Function

        ''' <summary>\AcObjProp Object(id[,n]).Property \f "format": the property of the object, formatted.</summary>
        Private Shared Function ObjProp(code As String, db As Database) As String
            Dim M As Text.RegularExpressions.Match = Text.RegularExpressions.Regex.Match(code,
                "Object\(\s*(?<id>-?\d+)\s*(,\s*\d+\s*)?\)\.(?<prop>[A-Za-z_][A-Za-z0-9_]*)(\s*\\f\s*""(?<fmt>[^""]*)"")?", Text.RegularExpressions.RegexOptions.IgnoreCase)
            If Not M.Success OrElse db Is Nothing Then Return "####"
            Dim Obj As DBObject = db.Lookup(Long.Parse(M.Groups("id").Value))
            If Obj Is Nothing OrElse Obj.IsErased Then Return "####"
            Dim PrpVal As Object = PropertyValue(Obj, M.Groups("prop").Value)
            If PrpVal Is Nothing Then Return "####"
            Return FormatValue(PrpVal, M.Groups("fmt").Value)
        End Function

        ''' <summary>A property by its name (the names fields use, InsertionPoint being the position of texts and blocks).</summary>
        Private Shared Function PropertyValue(obj As Object, name As String) As Object
            Dim Names As New List(Of String) From {name}
            If String.Equals(name, "InsertionPoint", StringComparison.OrdinalIgnoreCase) Then Names.AddRange({"Position", "Location", "StartPoint"})
            If String.Equals(name, "TextString", StringComparison.OrdinalIgnoreCase) Then Names.Add("Contents")
            For Each Nam In Names
                Dim Prp = obj.GetType().GetProperty(Nam, Reflection.BindingFlags.Public Or Reflection.BindingFlags.Instance Or Reflection.BindingFlags.IgnoreCase)
                If Prp Is Nothing OrElse Prp.GetIndexParameters().Length > 0 Then Continue For
                Try
                    Return Prp.GetValue(obj)
                Catch ex As Reflection.TargetInvocationException
                    Return Nothing
                End Try
            Next
            Return Nothing
        End Function

        ''' <summary>A value in a field format: %prN decimals, %ct8[f] a factor, %ptN the point components (1 X, 2 Y, 4 Z), %lu1 scientific.</summary>
        Private Shared Function FormatValue(val As Object, fmt As String) As String
            Dim Inv As Globalization.CultureInfo = Globalization.CultureInfo.InvariantCulture
            Dim Prec As Integer = 4, Factor As Double = 1.0, PtMask As Integer = 7, Sci As Boolean = False
            Dim Mp As Text.RegularExpressions.Match = Text.RegularExpressions.Regex.Match(fmt, "%pr(\d+)")
            If Mp.Success Then Prec = Integer.Parse(Mp.Groups(1).Value)
            Dim Mc As Text.RegularExpressions.Match = Text.RegularExpressions.Regex.Match(fmt, "%ct8\[([^\]]+)\]")
            If Mc.Success Then Double.TryParse(Mc.Groups(1).Value, Globalization.NumberStyles.Float, Inv, Factor)
            Dim Mt As Text.RegularExpressions.Match = Text.RegularExpressions.Regex.Match(fmt, "%pt(\d+)")
            If Mt.Success Then PtMask = Integer.Parse(Mt.Groups(1).Value)
            Sci = fmt.Contains("%lu1")
            Dim Num As Func(Of Double, String) = Function(D) (D * Factor).ToString(If(Sci, "E" & Prec, "F" & Prec), Inv)
            If TypeOf val Is Point3d Then
                Dim P As Point3d = DirectCast(val, Point3d)
                Dim Parts As New List(Of String)
                If (PtMask And 1) <> 0 Then Parts.Add(Num(P.X))
                If (PtMask And 2) <> 0 Then Parts.Add(Num(P.Y))
                If (PtMask And 4) <> 0 Then Parts.Add(Num(P.Z))
                Return If(Parts.Count = 1, Parts(0), "(" & String.Join(",", Parts) & ")")
            End If
            If TypeOf val Is Double OrElse TypeOf val Is Single OrElse TypeOf val Is Decimal Then Return Num(Convert.ToDouble(val))
            Return Convert.ToString(val, Inv)
        End Function

        ''' <summary>\AcVar name: a few drawing values (date, file name).</summary>
        Private Shared Function SysVar(code As String, db As Database) As String
            Dim Nam As String = code.Substring(6).Trim().Split(" "c)(0)
            Select Case Nam.ToUpperInvariant()
                Case "DATE" : Return DateTime.Now.ToString("d", Globalization.CultureInfo.CurrentCulture)
                Case "FILENAME" : Return If(db Is Nothing, "", IO.Path.GetFileName(db.Filename))
                Case Else : Return "####"
            End Select
        End Function

        Protected Friend Overrides Function CloneForUndo() As DBObject
            Dim Copy As Field = DirectCast(MyBase.CloneForUndo(), Field)
            Copy.Kids = New List(Of Field)(Kids)
            Return Copy
        End Function
    End Class

    Partial Public Class DBObject

        ''' <summary>Files a field under a property name (TEXT for a text's contents) in ACAD_FIELD of the extension dictionary; returns its id.</summary>
        Public Function SetField(propertyName As String, field As Field) As ObjectId
            If ObjectId.IsNull Then Throw New Teigha.Runtime.Exception(Teigha.Runtime.ErrorStatus.NotInDatabase)
            AssertWriteEnabled()
            Dim Db As Database = Database
            Dim Trn As Transaction = Db.TransactionManager.TopTransaction
            If ExtensionDictionary.IsNull OrElse ExtensionDictionary.IsErased Then MakeExtensionDictionary()
            Dim Ext As DBDictionary = DirectCast(Db.OpenObject(ExtensionDictionary, OpenMode.ForWrite, False, Trn), DBDictionary)
            Dim FldDic As DBDictionary
            If Ext.Contains("ACAD_FIELD") Then
                FldDic = DirectCast(Db.OpenObject(Ext.GetAt("ACAD_FIELD"), OpenMode.ForWrite, False, Trn), DBDictionary)
            Else
                FldDic = New DBDictionary()
                Ext.SetAt("ACAD_FIELD", FldDic)
            End If
            Return FldDic.SetAt(propertyName, field)
        End Function

        ''' <summary>The field filed under a property name, or Null.</summary>
        Public Function GetField(propertyName As String) As ObjectId
            Dim FldDic As DBDictionary = FieldDictionary()
            If FldDic Is Nothing OrElse Not FldDic.Contains(propertyName) Then Return ObjectId.Null
            Return FldDic.GetAt(propertyName)
        End Function

        Public Function GetField() As ObjectId
            Return GetField("TEXT")
        End Function

        ''' <summary>Takes the field of a property name out (it is erased).</summary>
        Public Sub RemoveField(propertyName As String)
            Dim FldDic As DBDictionary = FieldDictionary()
            If FldDic Is Nothing OrElse Not FldDic.Contains(propertyName) Then Return
            Dim Db As Database = Database
            Dim Trn As Transaction = Db.TransactionManager.TopTransaction
            FldDic = DirectCast(Db.OpenObject(FldDic.ObjectId, OpenMode.ForWrite, False, Trn), DBDictionary)
            Dim Id As ObjectId = FldDic.Remove(propertyName)
            Db.OpenObject(Id, OpenMode.ForWrite, False, Trn).Erase()
        End Sub

        ''' <summary>True when the object holds a field (under ACAD_FIELD in its extension dictionary).</summary>
        Public Overridable ReadOnly Property HasFields As Boolean
            Get
                Dim FldDic As DBDictionary = FieldDictionary()
                Return FldDic IsNot Nothing AndAlso FldDic.Count > 0
            End Get
        End Property

        Private Function FieldDictionary() As DBDictionary
            If ObjectId.IsNull OrElse ExtensionDictionary.IsNull OrElse ExtensionDictionary.IsErased Then Return Nothing
            Dim Ext As DBDictionary = TryCast(Database.Lookup(ExtensionDictionary.H), DBDictionary)
            If Ext Is Nothing OrElse Not Ext.Contains("ACAD_FIELD") Then Return Nothing
            Return TryCast(Database.Lookup(Ext.GetAt("ACAD_FIELD").H), DBDictionary)
        End Function

        ''' <summary>
        ''' A field filed under a property name was evaluated. The text kinds override this to show the
        ''' value; by default the value goes to the property of that name (TEXT: Contents or TextString).
        ''' </summary>
        Friend Overridable Sub FieldEvaluated(propertyName As String, value As String)
            Dim Names As String() = If(String.Equals(propertyName, "TEXT", StringComparison.OrdinalIgnoreCase), {"Contents", "TextString"}, {propertyName})
            For Each Nam In Names
                Dim Prp = Me.GetType().GetProperty(Nam, Reflection.BindingFlags.Public Or Reflection.BindingFlags.Instance Or Reflection.BindingFlags.IgnoreCase)
                If Prp IsNot Nothing AndAlso Prp.CanWrite AndAlso Prp.PropertyType Is GetType(String) Then Prp.SetValue(Me, value) : Return
            Next
        End Sub

    End Class

End Namespace
