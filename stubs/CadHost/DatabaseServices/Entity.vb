' Stand-in for the CAD host (not the real host API): entities of the drawing.
Imports Teigha.Geometry

Namespace Teigha.DatabaseServices

    ''' <summary>An object drawn in a block: layer and the common display properties.</summary>
    Partial Public Class Entity
        Inherits DBObject

        Public Property Layer As String = "0"

        Protected Sub New()
        End Sub

        ''' <summary>The owning block's id.</summary>
        Public ReadOnly Property BlockId As ObjectId
            Get
                Return OwnerId
            End Get
        End Property

        ''' <summary>The group codes and values a SelectionFilter tests (0 type name, 8 layer, ...).</summary>
        Friend Overridable Function DxfValues() As List(Of TypedValue)
            Return New List(Of TypedValue) From {New TypedValue(DxfCode.Start, DxfName), New TypedValue(DxfCode.LayerName, Layer)}
        End Function

        ''' <summary>The entity's key geometry, as the host's LIST command prints it.</summary>
        Public Overridable Function Describe() As String
            Return ""
        End Function
    End Class

    ''' <summary>An entity with a start and an end.</summary>
    Partial Public MustInherit Class Curve
        Inherits Entity

        Public MustOverride Property StartPoint As Point3d
        Public MustOverride Property EndPoint As Point3d
    End Class

    Partial Public Class Line
        Inherits Curve

        Private Sp As Point3d
        Private Ep As Point3d

        Public Sub New()
        End Sub

        Public Sub New(pointer1 As Point3d, pointer2 As Point3d)
            Sp = pointer1 : Ep = pointer2
        End Sub

        Public Overrides Property StartPoint As Point3d
            Get
                Return Sp
            End Get
            Set(value As Point3d)
                Sp = value
            End Set
        End Property

        Public Overrides Property EndPoint As Point3d
            Get
                Return Ep
            End Get
            Set(value As Point3d)
                Ep = value
            End Set
        End Property

        Public ReadOnly Property Length As Double
            Get
                Return Sp.DistanceTo(Ep)
            End Get
        End Property

        Friend Overrides ReadOnly Property DxfName As String
            Get
                Return "LINE"
            End Get
        End Property

        Public Overrides Function Describe() As String
            Return "from " & Sp.ToString() & " to " & Ep.ToString() & " length " & Length.ToString("0.####", Globalization.CultureInfo.InvariantCulture)
        End Function
    End Class

End Namespace
