' Stand-in for the CAD host (not the real host API): Teigha.Runtime.Overrule and the GraphicsInterface overrules.
Namespace Teigha.Runtime

    ''' <summary>
    ''' A plug-in's change to how objects of a class behave. The host keeps the overrules added for
    ''' each class; they act only while Overruling is on.
    ''' </summary>
    Partial Public MustInherit Class Overrule
        Inherits RXObject

        Private Shared ReadOnly Added As New List(Of KeyValuePair(Of RXClass, Overrule))

        ''' <summary>True when the overrules added act (off at start).</summary>
        Public Shared Property Overruling As Boolean

        Protected Sub New()
        End Sub

        ''' <summary>Adds the overrule for the class (last when addAtLast, else first).</summary>
        Public Shared Sub AddOverrule(targetClass As RXClass, overrule As Overrule, addAtLast As Boolean)
            If Added.Any(Function(Kv) Kv.Key Is targetClass AndAlso Kv.Value Is overrule) Then Throw New Exception(ErrorStatus.DuplicateKey, "eDuplicateKey")
            Dim Kvp As New KeyValuePair(Of RXClass, Overrule)(targetClass, overrule)
            If addAtLast Then Added.Add(Kvp) Else Added.Insert(0, Kvp)
        End Sub

        Public Shared Sub RemoveOverrule(targetClass As RXClass, overrule As Overrule)
            Added.RemoveAll(Function(Kv) Kv.Key Is targetClass AndAlso Kv.Value Is overrule)
        End Sub

        ''' <summary>
        ''' The first overrule of type T added for the object's class or a class it derives from, while
        ''' Overruling is on; else Nothing.
        ''' </summary>
        Friend Shared Function Applied(Of T As Overrule)(subject As Teigha.DatabaseServices.DBObject) As T
            If Not Overruling Then Return Nothing
            Dim Cls As RXClass = subject.GetRXClass()
            For Each Kv As KeyValuePair(Of RXClass, Overrule) In Added
                If TypeOf Kv.Value Is T AndAlso Cls.IsDerivedFrom(Kv.Key) Then Return DirectCast(Kv.Value, T)
            Next
            Return Nothing
        End Function
    End Class

End Namespace

Namespace Teigha.GraphicsInterface

    ''' <summary>An overrule of how objects draw themselves.</summary>
    Partial Public MustInherit Class DrawableOverrule
        Inherits Teigha.Runtime.Overrule

        Protected Sub New()
        End Sub

        ''' <summary>
        ''' Draws the object into wd. The object's own graphics, which this base draws, are not kept
        ''' here: wd holds what an overriding overrule adds.
        ''' </summary>
        Public Overridable Function WorldDraw(drawable As Drawable, wd As WorldDraw) As Boolean
            Return True
        End Function
    End Class

    ''' <summary>An overrule of the object snap points of objects.</summary>
    Partial Public MustInherit Class OsnapOverrule
        Inherits Teigha.Runtime.Overrule

        Protected Sub New()
        End Sub
    End Class

End Namespace
