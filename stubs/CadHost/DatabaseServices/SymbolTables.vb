' Stand-in for the CAD host (not the real host API): symbol tables and their records.
Namespace Teigha.DatabaseServices

    ''' <summary>A named record of a symbol table.</summary>
    Partial Public Class SymbolTableRecord
        Inherits DBObject

        Public Property Name As String = ""

        Protected Sub New()
        End Sub
    End Class

    ''' <summary>A table of named records, looked up by name without regard to case.</summary>
    Partial Public Class SymbolTable
        Inherits DBObject
        Implements IEnumerable

        Private Recs As New List(Of ObjectId)

        Protected Sub New()
        End Sub

        ''' <summary>Adds the record to the drawing under this table and returns its id.</summary>
        Public Function Add(record As SymbolTableRecord) As ObjectId
            Return AddRecord(record)
        End Function

        Friend Function AddRecord(record As SymbolTableRecord) As ObjectId
            If Has(record.Name) Then Throw New Teigha.Runtime.Exception(Teigha.Runtime.ErrorStatus.DuplicateRecordName)
            Dim Id As ObjectId = Database.AddObject(record, ObjectId)
            Recs.Add(Id)
            Return Id
        End Function

        Public Function Has(name As String) As Boolean
            Return Not Find(name).IsNull
        End Function

        Public Function Has(id As ObjectId) As Boolean
            Return Recs.Contains(id) AndAlso Not id.IsErased
        End Function

        Default Public ReadOnly Property Item(name As String) As ObjectId
            Get
                Dim Id As ObjectId = Find(name)
                If Id.IsNull Then Throw New Teigha.Runtime.Exception(Teigha.Runtime.ErrorStatus.KeyNotFound)
                Return Id
            End Get
        End Property

        Private Function Find(name As String) As ObjectId
            For Each Id In Recs
                Dim Rec As SymbolTableRecord = TryCast(Database.Lookup(Id.H), SymbolTableRecord)
                If Rec IsNot Nothing AndAlso Not Rec.IsErased AndAlso String.Equals(Rec.Name, name, StringComparison.OrdinalIgnoreCase) Then Return Id
            Next
            Return ObjectId.Null
        End Function

        Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
            Return Recs.Where(Function(Id) Not Id.IsErased).ToList().GetEnumerator()
        End Function

        Protected Friend Overrides Function CloneForUndo() As DBObject
            Dim Copy As SymbolTable = DirectCast(MyBase.CloneForUndo(), SymbolTable)
            Copy.Recs = New List(Of ObjectId)(Recs)
            Return Copy
        End Function
    End Class

    Partial Public Class BlockTable
        Inherits SymbolTable
    End Class

    Partial Public Class LayerTable
        Inherits SymbolTable
    End Class

    Partial Public Class LayerTableRecord
        Inherits SymbolTableRecord
    End Class

    ''' <summary>A block definition; model space and paper space are blocks too. It owns its entities.</summary>
    Partial Public Class BlockTableRecord
        Inherits SymbolTableRecord
        Implements IEnumerable

        Public Const ModelSpace As String = "*Model_Space"
        Public Const PaperSpace As String = "*Paper_Space"

        Private Ents As New List(Of ObjectId)

        ''' <summary>Adds the entity to the drawing in this block and returns its id.</summary>
        Public Function AppendEntity(entity As Entity) As ObjectId
            Dim Id As ObjectId = Database.AddObject(entity, ObjectId)
            Ents.Add(Id)
            Return Id
        End Function

        Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
            Return Ents.Where(Function(Id) Not Id.IsErased).ToList().GetEnumerator()
        End Function

        Protected Friend Overrides Function CloneForUndo() As DBObject
            Dim Copy As BlockTableRecord = DirectCast(MyBase.CloneForUndo(), BlockTableRecord)
            Copy.Ents = New List(Of ObjectId)(Ents)
            Return Copy
        End Function
    End Class

End Namespace
