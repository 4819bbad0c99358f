' Stand-in for the CAD host (not the real host API): writes an object of the drawing, with everything it holds, to a
' stream and reads it back, as saving, reading and deep cloning need. Ids are written as handles and mapped on reading.
Imports System.IO
Imports System.Reflection
Imports System.Runtime.Serialization

Namespace Teigha.DatabaseServices

    ''' <summary>The field lists of the types written, and the tags of the stream.</summary>
    Friend NotInheritable Class DbGraph
        Private Sub New()
        End Sub

        Friend Const TNothing As Byte = 0, TString As Byte = 1, TPrim As Byte = 2, TEnum As Byte = 3, TId As Byte = 4, TDb As Byte = 5,
            TType As Byte = 6, TArray As Byte = 7, TStruct As Byte = 8, TNew As Byte = 9, TRef As Byte = 10, TObjRef As Byte = 11,
            TImage As Byte = 12, TDict As Byte = 13, TSet As Byte = 14

        Private Shared ReadOnly FieldCache As New Dictionary(Of Type, FieldInfo())

        ''' <summary>Every instance field of the type and its bases, base first.</summary>
        Friend Shared Function FieldsOf(typ As Type) As FieldInfo()
            SyncLock FieldCache
                Dim Res As FieldInfo() = Nothing
                If FieldCache.TryGetValue(typ, Res) Then Return Res
                Dim Lst As New List(Of FieldInfo)
                Dim Chain As New List(Of Type)
                Dim Cur As Type = typ
                While Cur IsNot Nothing AndAlso Cur IsNot GetType(Object) AndAlso Cur IsNot GetType(ValueType)
                    Chain.Insert(0, Cur) : Cur = Cur.BaseType
                End While
                For Each T In Chain
                    Lst.AddRange(T.GetFields(BindingFlags.Instance Or BindingFlags.Public Or BindingFlags.NonPublic Or BindingFlags.DeclaredOnly))
                Next
                Res = Lst.ToArray()
                FieldCache(typ) = Res
                Return Res
            End SyncLock
        End Function

        Friend Shared Function TypeName(typ As Type) As String
            Return typ.AssemblyQualifiedName
        End Function

        ''' <summary>A type by its assembly-qualified name, looked for among the loaded assemblies too.</summary>
        Friend Shared Function FindType(name As String) As Type
            Return Type.GetType(name,
                Function(An) AppDomain.CurrentDomain.GetAssemblies().FirstOrDefault(Function(A) A.GetName().Name = An.Name),
                Nothing, True)
        End Function

        Friend Shared Function IsPrimitive(typ As Type) As Boolean
            Return typ.IsPrimitive OrElse typ Is GetType(Decimal) OrElse typ Is GetType(DateTime)
        End Function
    End Class

    ''' <summary>Writes objects (one root at a time) to a binary stream.</summary>
    Friend NotInheritable Class DbGraphWriter
        Private ReadOnly W As BinaryWriter
        Private ReadOnly Seen As New Dictionary(Of Object, Integer)(New RefComparer())
        Private Root As Object
        ''' <summary>Called with each id written (reference scans use it with a null stream).</summary>
        Friend OnId As Action(Of ObjectId)

        Friend Sub New(stream As Stream)
            W = New BinaryWriter(stream, Text.Encoding.UTF8)
        End Sub

        Private NotInheritable Class RefComparer
            Implements IEqualityComparer(Of Object)
            Public Overloads Function Equals(x As Object, y As Object) As Boolean Implements IEqualityComparer(Of Object).Equals
                Return x Is y
            End Function
            Public Overloads Function GetHashCode(obj As Object) As Integer Implements IEqualityComparer(Of Object).GetHashCode
                Return System.Runtime.CompilerServices.RuntimeHelpers.GetHashCode(obj)
            End Function
        End Class

        ''' <summary>Writes one object with everything it holds; other database objects it points at go as handles.</summary>
        Friend Sub WriteRoot(obj As Object)
            Seen.Clear()
            Root = obj
            WriteValue(obj)
            W.Flush()
        End Sub

        Private Sub WriteValue(val As Object)
            If val Is Nothing Then W.Write(DbGraph.TNothing) : Return
            Dim Typ As Type = val.GetType()
            If Typ Is GetType(String) Then W.Write(DbGraph.TString) : W.Write(DirectCast(val, String)) : Return
            If Typ.IsEnum Then
                W.Write(DbGraph.TEnum) : W.Write(DbGraph.TypeName(Typ)) : W.Write(Convert.ToInt64(val)) : Return
            End If
            If DbGraph.IsPrimitive(Typ) Then WritePrim(val, Typ) : Return
            If Typ Is GetType(ObjectId) Then
                Dim Id As ObjectId = DirectCast(val, ObjectId)
                W.Write(DbGraph.TId) : W.Write(If(Id.IsNull, 0L, Id.H))
                If Not Id.IsNull Then OnId?.Invoke(Id)
                Return
            End If
            If TypeOf val Is Database Then W.Write(DbGraph.TDb) : Return
            If TypeOf val Is [Delegate] OrElse TypeOf val Is TransactionManager OrElse TypeOf val Is Transaction Then W.Write(DbGraph.TNothing) : Return
            If TypeOf val Is Type Then W.Write(DbGraph.TType) : W.Write(DbGraph.TypeName(DirectCast(val, Type))) : Return
            If Typ.IsArray Then WriteArray(DirectCast(val, Array)) : Return
            If Typ.IsValueType Then
                W.Write(DbGraph.TStruct) : W.Write(DbGraph.TypeName(Typ))
                WriteFields(val, Typ)
                Return
            End If
            ' A reference type: once per root, later mentions point back.
            Dim Idx As Integer
            If Seen.TryGetValue(val, Idx) Then W.Write(DbGraph.TRef) : W.Write(Idx) : Return
            Dim DbObj As DBObject = TryCast(val, DBObject)
            If DbObj IsNot Nothing AndAlso val IsNot Root AndAlso Not DbObj.ObjectId.IsNull Then
                W.Write(DbGraph.TObjRef) : W.Write(DbObj.ObjectId.H)
                OnId?.Invoke(DbObj.ObjectId)
                Return
            End If
            Seen(val) = Seen.Count
            If TypeOf val Is System.Drawing.Image Then
                Using Ms As New MemoryStream()
                    DirectCast(val, System.Drawing.Image).Save(Ms, System.Drawing.Imaging.ImageFormat.Png)
                    W.Write(DbGraph.TImage) : W.Write(CInt(Ms.Length)) : W.Write(Ms.ToArray())
                End Using
                Return
            End If
            If Typ.IsGenericType AndAlso Typ.GetGenericTypeDefinition() Is GetType(Dictionary(Of ,)) Then
                ' Written as comparer and pairs: hash codes of the keys can change (ids are mapped).
                W.Write(DbGraph.TDict) : W.Write(DbGraph.TypeName(Typ))
                WriteValue(Typ.GetProperty("Comparer").GetValue(val))
                Dim Dic As IDictionary = DirectCast(val, IDictionary)
                W.Write(Dic.Count)
                For Each De As DictionaryEntry In Dic : WriteValue(De.Key) : WriteValue(De.Value) : Next
                Return
            End If
            If Typ.IsGenericType AndAlso Typ.GetGenericTypeDefinition() Is GetType(HashSet(Of )) Then
                W.Write(DbGraph.TSet) : W.Write(DbGraph.TypeName(Typ))
                WriteValue(Typ.GetProperty("Comparer").GetValue(val))
                Dim Items As List(Of Object) = DirectCast(val, IEnumerable).Cast(Of Object)().ToList()
                W.Write(Items.Count)
                For Each It In Items : WriteValue(It) : Next
                Return
            End If
            W.Write(DbGraph.TNew) : W.Write(DbGraph.TypeName(Typ))
            WriteFields(val, Typ)
        End Sub

        Private Sub WriteFields(val As Object, typ As Type)
            Dim Flds As FieldInfo() = DbGraph.FieldsOf(typ)
            W.Write(Flds.Length)
            For Each Fld In Flds
                W.Write(Fld.DeclaringType.Name & "." & Fld.Name)
                WriteValue(Fld.GetValue(val))
            Next
        End Sub

        Private Sub WriteArray(arr As Array)
            W.Write(DbGraph.TArray) : W.Write(DbGraph.TypeName(arr.GetType().GetElementType()))
            W.Write(arr.Rank)
            For R As Integer = 0 To arr.Rank - 1 : W.Write(arr.GetLength(R)) : Next
            Seen(arr) = Seen.Count
            Dim ElTyp As Type = arr.GetType().GetElementType()
            If arr.Rank = 1 AndAlso ElTyp Is GetType(Double) Then
                For Each D As Double In DirectCast(arr, Double()) : W.Write(D) : Next
                Return
            End If
            If arr.Rank = 1 AndAlso ElTyp Is GetType(Byte) Then W.Write(DirectCast(arr, Byte())) : Return
            For Each El As Object In arr : WriteValue(El) : Next
        End Sub

        Private Sub WritePrim(val As Object, typ As Type)
            W.Write(DbGraph.TPrim)
            Select Case Type.GetTypeCode(typ)
                Case TypeCode.Boolean : W.Write(CByte(1)) : W.Write(DirectCast(val, Boolean))
                Case TypeCode.Byte : W.Write(CByte(2)) : W.Write(DirectCast(val, Byte))
                Case TypeCode.SByte : W.Write(CByte(3)) : W.Write(DirectCast(val, SByte))
                Case TypeCode.Int16 : W.Write(CByte(4)) : W.Write(DirectCast(val, Short))
                Case TypeCode.UInt16 : W.Write(CByte(5)) : W.Write(DirectCast(val, UShort))
                Case TypeCode.Int32 : W.Write(CByte(6)) : W.Write(DirectCast(val, Integer))
                Case TypeCode.UInt32 : W.Write(CByte(7)) : W.Write(DirectCast(val, UInteger))
                Case TypeCode.Int64 : W.Write(CByte(8)) : W.Write(DirectCast(val, Long))
                Case TypeCode.UInt64 : W.Write(CByte(9)) : W.Write(DirectCast(val, ULong))
                Case TypeCode.Single : W.Write(CByte(10)) : W.Write(DirectCast(val, Single))
                Case TypeCode.Double : W.Write(CByte(11)) : W.Write(DirectCast(val, Double))
                Case TypeCode.Char : W.Write(CByte(12)) : W.Write(DirectCast(val, Char))
                Case TypeCode.Decimal : W.Write(CByte(13)) : W.Write(DirectCast(val, Decimal))
                Case TypeCode.DateTime : W.Write(CByte(14)) : W.Write(DirectCast(val, DateTime).ToBinary())
                Case Else
                    If typ Is GetType(IntPtr) Then
                        W.Write(CByte(15)) : W.Write(DirectCast(val, IntPtr).ToInt64())
                    Else
                        W.Write(CByte(16)) : W.Write(CLng(DirectCast(val, UIntPtr).ToUInt64()))
                    End If
            End Select
        End Sub
    End Class

    ''' <summary>Reads what DbGraphWriter wrote, into a target database, mapping each handle read.</summary>
    Friend NotInheritable Class DbGraphReader
        Private ReadOnly R As BinaryReader
        Private ReadOnly Target As Database
        Private ReadOnly MapHandle As Func(Of Long, Long)
        Private ReadOnly Seen As New List(Of Object)
        ''' <summary>Fields to fill once every object is in the target: (owner, field or array index, handle).</summary>
        Friend ReadOnly Fixups As New List(Of Action)

        Friend Sub New(stream As Stream, target As Database, mapHandle As Func(Of Long, Long))
            R = New BinaryReader(stream, Text.Encoding.UTF8)
            Me.Target = target : Me.MapHandle = mapHandle
        End Sub

        Friend Function ReadRoot() As Object
            Seen.Clear()
            Return ReadValue(Nothing)
        End Function

        ''' <summary>Reads a value; setObj puts a database object found later into its place.</summary>
        Private Function ReadValue(setObj As Action(Of Object)) As Object
            Dim Tag As Byte = R.ReadByte()
            Select Case Tag
                Case DbGraph.TNothing : Return Nothing
                Case DbGraph.TString : Return R.ReadString()
                Case DbGraph.TPrim : Return ReadPrim()
                Case DbGraph.TEnum
                    Dim Typ As Type = DbGraph.FindType(R.ReadString())
                    Return [Enum].ToObject(Typ, R.ReadInt64())
                Case DbGraph.TId
                    Dim H As Long = R.ReadInt64()
                    If H = 0 Then Return ObjectId.Null
                    Dim MappedH As Long = MapHandle(H)
                    Return If(MappedH = 0, ObjectId.Null, New ObjectId(Target, MappedH))
                Case DbGraph.TDb : Return Target
                Case DbGraph.TType : Return DbGraph.FindType(R.ReadString())
                Case DbGraph.TArray : Return ReadArray()
                Case DbGraph.TStruct
                    Dim Typ As Type = DbGraph.FindType(R.ReadString())
                    ' Typed ValueType, not Object: Visual Basic copies a boxed structure held as Object
                    ' whenever it is passed on, so the fields would be set on a copy.
                    Dim Box As ValueType = DirectCast(FormatterServices.GetUninitializedObject(Typ), ValueType)
                    ReadFields(Typ, Sub(F, V) F.SetValue(Box, V))
                    Return Box
                Case DbGraph.TRef : Return Seen(R.ReadInt32())
                Case DbGraph.TObjRef
                    Dim MappedH As Long = MapHandle(R.ReadInt64())
                    If setObj IsNot Nothing AndAlso MappedH <> 0 Then Fixups.Add(Sub() setObj(Target.Lookup(MappedH)))
                    Return Nothing
                Case DbGraph.TImage
                    Dim Len As Integer = R.ReadInt32()
                    Dim Bmp As New System.Drawing.Bitmap(New MemoryStream(R.ReadBytes(Len)))
                    Seen.Add(Bmp)
                    Return Bmp
                Case DbGraph.TDict, DbGraph.TSet
                    Dim Typ As Type = DbGraph.FindType(R.ReadString())
                    Dim Idx As Integer = Seen.Count
                    Seen.Add(Nothing)
                    Dim Cmp As Object = ReadValue(Nothing)
                    Dim Col As Object = Activator.CreateInstance(Typ, Cmp)
                    Seen(Idx) = Col
                    Dim Cnt As Integer = R.ReadInt32()
                    If Tag = DbGraph.TDict Then
                        Dim Dic As IDictionary = DirectCast(Col, IDictionary)
                        For I As Integer = 1 To Cnt
                            Dim K As Object = ReadValue(Nothing), V As Object = ReadValue(Nothing)
                            Dic(K) = V
                        Next
                    Else
                        Dim AddM As MethodInfo = Typ.GetMethod("Add")
                        For I As Integer = 1 To Cnt : AddM.Invoke(Col, {ReadValue(Nothing)}) : Next
                    End If
                    Return Col
                Case DbGraph.TNew
                    Dim Typ As Type = DbGraph.FindType(R.ReadString())
                    Dim Val As Object = FormatterServices.GetUninitializedObject(Typ)
                    Seen.Add(Val)
                    ReadFields(Typ, Sub(F, V) F.SetValue(Val, V))
                    Return Val
                Case Else
                    Throw New Teigha.Runtime.Exception(Teigha.Runtime.ErrorStatus.BadDwgFile, "Unknown tag " & Tag)
            End Select
        End Function

        ''' <summary>Reads the fields written for a type, giving each known one to setField.</summary>
        Private Sub ReadFields(typ As Type, setField As Action(Of FieldInfo, Object))
            Dim Flds As FieldInfo() = DbGraph.FieldsOf(typ)
            Dim Cnt As Integer = R.ReadInt32()
            For I As Integer = 1 To Cnt
                Dim Key As String = R.ReadString()
                Dim Fld As FieldInfo = Flds.FirstOrDefault(Function(F) F.DeclaringType.Name & "." & F.Name = Key)
                Dim V As Object = ReadValue(If(Fld Is Nothing, Nothing, Sub(O) setField(Fld, O)))
                If Fld IsNot Nothing AndAlso V IsNot Nothing Then setField(Fld, V)
            Next
        End Sub

        Private Function ReadArray() As Array
            Dim ElTyp As Type = DbGraph.FindType(R.ReadString())
            Dim Rank As Integer = R.ReadInt32()
            Dim Lens(Rank - 1) As Integer
            For I As Integer = 0 To Rank - 1 : Lens(I) = R.ReadInt32() : Next
            Dim Arr As Array = Array.CreateInstance(ElTyp, Lens)
            Seen.Add(Arr)
            If Rank = 1 AndAlso ElTyp Is GetType(Double) Then
                Dim Dbl As Double() = DirectCast(Arr, Double())
                For I As Integer = 0 To Dbl.Length - 1 : Dbl(I) = R.ReadDouble() : Next
                Return Arr
            End If
            If Rank = 1 AndAlso ElTyp Is GetType(Byte) Then
                Dim Byt As Byte() = R.ReadBytes(Lens(0))
                Array.Copy(Byt, Arr, Byt.Length)
                Return Arr
            End If
            Dim Total As Integer = If(Lens.Length = 0, 0, Lens.Aggregate(1, Function(A, B) A * B))
            Dim Idx(Rank - 1) As Integer
            For N As Integer = 0 To Total - 1
                ' Row-major indices, the order For Each wrote them in.
                Dim Rest As Integer = N
                For D As Integer = Rank - 1 To 0 Step -1
                    Idx(D) = Rest Mod Lens(D) : Rest \= Lens(D)
                Next
                Dim Pos As Integer() = DirectCast(Idx.Clone(), Integer())
                Dim V As Object = ReadValue(Sub(O) Arr.SetValue(O, Pos))
                If V IsNot Nothing Then Arr.SetValue(V, Pos)
            Next
            Return Arr
        End Function

        Private Function ReadPrim() As Object
            Select Case R.ReadByte()
                Case 1 : Return R.ReadBoolean()
                Case 2 : Return R.ReadByte()
                Case 3 : Return R.ReadSByte()
                Case 4 : Return R.ReadInt16()
                Case 5 : Return R.ReadUInt16()
                Case 6 : Return R.ReadInt32()
                Case 7 : Return R.ReadUInt32()
                Case 8 : Return R.ReadInt64()
                Case 9 : Return R.ReadUInt64()
                Case 10 : Return R.ReadSingle()
                Case 11 : Return R.ReadDouble()
                Case 12 : Return R.ReadChar()
                Case 13 : Return R.ReadDecimal()
                Case 14 : Return DateTime.FromBinary(R.ReadInt64())
                Case 15 : Return New IntPtr(R.ReadInt64())
                Case Else : Return New UIntPtr(CULng(R.ReadInt64()))
            End Select
        End Function
    End Class

End Namespace
