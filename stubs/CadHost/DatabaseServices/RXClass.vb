' Stand-in for the CAD host (not the real host API): runtime classes (RXObject, RXClass) and Drawable.
Namespace Teigha.Runtime

    ''' <summary>The root of the host's wrapped objects: disposable, and able to name its runtime class.</summary>
    Partial Public Class RXObject
        Implements IDisposable

        Protected Sub New()
        End Sub

        ''' <summary>The runtime class of a .NET type of the host (GetType(Line) gives AcDbLine).</summary>
        Public Shared Function GetClass(type As Type) As RXClass
            Return RXClass.ForType(type, Nothing)
        End Function

        ''' <summary>A copy of the object, not in any database.</summary>
        Public Overridable Function Clone() As Object
            Return MemberwiseClone()
        End Function

        Public Overridable Sub Dispose() Implements IDisposable.Dispose
        End Sub
    End Class

    ''' <summary>A runtime class: its ARX name (AcDbLine) and its DXF name (LINE).</summary>
    Partial Public NotInheritable Class RXClass
        Private Shared ReadOnly Known As New Dictionary(Of Type, RXClass)
        ''' <summary>Class names that do not follow "AcDb" and the .NET name.</summary>
        Private Shared ReadOnly Irregular As New Dictionary(Of String, String) From {
            {"DBObject", "AcDbObject"}, {"DBDictionary", "AcDbDictionary"}, {"DBText", "AcDbText"},
            {"DBPoint", "AcDbPoint"}, {"Polyline2d", "AcDb2dPolyline"}, {"Polyline3d", "AcDb3dPolyline"},
            {"Vertex2d", "AcDb2dVertex"}, {"PolylineVertex3d", "AcDb3dPolylineVertex"}, {"Solid3d", "AcDb3dSolid"},
            {"AttributeReference", "AcDbAttribute"}, {"Entity", "AcDbEntity"}, {"Curve", "AcDbCurve"}}

        Public ReadOnly Property Name As String
        Public ReadOnly Property DxfName As String
        ''' <summary>The .NET type the class stands for.</summary>
        Friend ReadOnly Property RuntimeType As Type

        Private Sub New(type As Type, name As String, dxfName As String)
            RuntimeType = type : Me.Name = name : Me.DxfName = dxfName
        End Sub

        ''' <summary>The class of a type; the DXF name comes from the instance when one is given, else from a new one.</summary>
        Friend Shared Function ForType(type As Type, instance As Teigha.DatabaseServices.DBObject) As RXClass
            SyncLock Known
                Dim Cls As RXClass = Nothing
                If Known.TryGetValue(type, Cls) Then Return Cls
                Dim ClsNam As String = Nothing
                If Not Irregular.TryGetValue(type.Name, ClsNam) Then ClsNam = "AcDb" & type.Name
                Dim Dxf As String = Nothing
                If instance Is Nothing AndAlso Not type.IsAbstract AndAlso GetType(Teigha.DatabaseServices.DBObject).IsAssignableFrom(type) Then
                    Try
                        instance = DirectCast(Activator.CreateInstance(type, True), Teigha.DatabaseServices.DBObject)
                    Catch ex As System.Exception
                        instance = Nothing
                    End Try
                End If
                Dxf = If(instance IsNot Nothing, instance.DxfName, type.Name.ToUpperInvariant())
                Cls = New RXClass(type, ClsNam, Dxf)
                Known(type) = Cls
                Return Cls
            End SyncLock
        End Function

        ''' <summary>True when this class is the other one or derives from it.</summary>
        Public Function IsDerivedFrom(other As RXClass) As Boolean
            Return other IsNot Nothing AndAlso other.RuntimeType.IsAssignableFrom(RuntimeType)
        End Function

        Public Overrides Function ToString() As String
            Return Name
        End Function
    End Class

End Namespace

Namespace Teigha.GraphicsInterface

    ''' <summary>Something the host can draw; every database object is one.</summary>
    Partial Public Class Drawable
        Inherits Teigha.Runtime.RXObject

        Protected Sub New()
        End Sub
    End Class

End Namespace
