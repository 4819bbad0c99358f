' Stand-in for the CAD host (not the real host API): Teigha.DatabaseServices Extents3d and Extents2d (axis-aligned boxes).
Imports Teigha.Geometry

Namespace Teigha.DatabaseServices

    ''' <summary>
    ''' An axis-aligned 3D box. A default (New Extents3d()) box is empty: the first AddPoint or
    ''' AddExtents sets it to that point or box, later ones grow it. An empty box reads as
    ''' (0,0,0)-(0,0,0) and equals only another empty box. A box whose minimum exceeds its maximum
    ''' on an axis also counts as empty when a point or box is added to it.
    ''' </summary>
    Partial Public Structure Extents3d
        Private ExtMin As Point3d
        Private ExtMax As Point3d
        Private ExtSet As Boolean

        Public Sub New(min As Point3d, max As Point3d)
            ExtMin = min : ExtMax = max : ExtSet = True
        End Sub

        Public ReadOnly Property MinPoint As Point3d
            Get
                Return ExtMin
            End Get
        End Property

        Public ReadOnly Property MaxPoint As Point3d
            Get
                Return ExtMax
            End Get
        End Property

        ''' <summary>True when the box holds something and its minimum does not exceed its maximum.</summary>
        Private ReadOnly Property IsValidBox As Boolean
            Get
                Return ExtSet AndAlso ExtMin.X <= ExtMax.X AndAlso ExtMin.Y <= ExtMax.Y AndAlso ExtMin.Z <= ExtMax.Z
            End Get
        End Property

        Public Sub [Set](min As Point3d, max As Point3d)
            ExtMin = min : ExtMax = max : ExtSet = True
        End Sub

        Public Sub AddPoint(pnt As Point3d)
            If Not IsValidBox Then
                ExtMin = pnt : ExtMax = pnt : ExtSet = True
                Return
            End If
            ExtMin = New Point3d(Math.Min(ExtMin.X, pnt.X), Math.Min(ExtMin.Y, pnt.Y), Math.Min(ExtMin.Z, pnt.Z))
            ExtMax = New Point3d(Math.Max(ExtMax.X, pnt.X), Math.Max(ExtMax.Y, pnt.Y), Math.Max(ExtMax.Z, pnt.Z))
        End Sub

        Public Sub AddExtents(ext As Extents3d)
            If Not ext.IsValidBox Then Return
            If Not IsValidBox Then
                ExtMin = ext.ExtMin : ExtMax = ext.ExtMax : ExtSet = True
                Return
            End If
            AddPoint(ext.ExtMin)
            AddPoint(ext.ExtMax)
        End Sub

        ''' <summary>The box of the eight transformed corners.</summary>
        Public Sub TransformBy(mtx As Matrix3d)
            If Not ExtSet Then Return
            Dim Crn As New List(Of Point3d)
            For Each Cx As Double In {ExtMin.X, ExtMax.X}
                For Each Cy As Double In {ExtMin.Y, ExtMax.Y}
                    For Each Cz As Double In {ExtMin.Z, ExtMax.Z}
                        Crn.Add(New Point3d(Cx, Cy, Cz).TransformBy(mtx))
                    Next
                Next
            Next
            Dim NewExt As New Extents3d(Crn(0), Crn(0))
            For Each Pnt As Point3d In Crn
                NewExt.AddPoint(Pnt)
            Next
            ExtMin = NewExt.ExtMin : ExtMax = NewExt.ExtMax
        End Sub

        ''' <summary>True when the point lies in the box (bounds included).</summary>
        Public Function Contains(pnt As Point3d) As Boolean
            Return IsValidBox AndAlso pnt.X >= ExtMin.X AndAlso pnt.X <= ExtMax.X AndAlso
                pnt.Y >= ExtMin.Y AndAlso pnt.Y <= ExtMax.Y AndAlso pnt.Z >= ExtMin.Z AndAlso pnt.Z <= ExtMax.Z
        End Function

        ''' <summary>True when the whole box ext lies in this box.</summary>
        Public Function Contains(ext As Extents3d) As Boolean
            Return ext.IsValidBox AndAlso Contains(ext.ExtMin) AndAlso Contains(ext.ExtMax)
        End Function

        Public Function IsEqualTo(ext As Extents3d) As Boolean
            If Not ExtSet OrElse Not ext.ExtSet Then Return ExtSet = ext.ExtSet
            Return ExtMin.IsEqualTo(ext.ExtMin) AndAlso ExtMax.IsEqualTo(ext.ExtMax)
        End Function

        Public Shared Operator =(a As Extents3d, b As Extents3d) As Boolean
            Return a.IsEqualTo(b)
        End Operator

        Public Shared Operator <>(a As Extents3d, b As Extents3d) As Boolean
            Return Not a.IsEqualTo(b)
        End Operator

        Public Overrides Function Equals(obj As Object) As Boolean
            Return TypeOf obj Is Extents3d AndAlso IsEqualTo(DirectCast(obj, Extents3d))
        End Function

        Public Overrides Function GetHashCode() As Integer
            Return ExtMin.GetHashCode() Xor (ExtMax.GetHashCode() << 3)
        End Function

        Public Overrides Function ToString() As String
            Return "(" & ExtMin.ToString() & "," & ExtMax.ToString() & ")"
        End Function
    End Structure

    ''' <summary>An axis-aligned 2D box, empty by default like Extents3d.</summary>
    Partial Public Structure Extents2d
        Private ExtMin As Point2d
        Private ExtMax As Point2d
        Private ExtSet As Boolean

        Public Sub New(min As Point2d, max As Point2d)
            ExtMin = min : ExtMax = max : ExtSet = True
        End Sub

        Public Sub New(minX As Double, minY As Double, maxX As Double, maxY As Double)
            Me.New(New Point2d(minX, minY), New Point2d(maxX, maxY))
        End Sub

        Public ReadOnly Property MinPoint As Point2d
            Get
                Return ExtMin
            End Get
        End Property

        Public ReadOnly Property MaxPoint As Point2d
            Get
                Return ExtMax
            End Get
        End Property

        Public Sub AddPoint(pnt As Point2d)
            If Not ExtSet OrElse ExtMin.X > ExtMax.X OrElse ExtMin.Y > ExtMax.Y Then
                ExtMin = pnt : ExtMax = pnt : ExtSet = True
                Return
            End If
            ExtMin = New Point2d(Math.Min(ExtMin.X, pnt.X), Math.Min(ExtMin.Y, pnt.Y))
            ExtMax = New Point2d(Math.Max(ExtMax.X, pnt.X), Math.Max(ExtMax.Y, pnt.Y))
        End Sub

        Public Function IsEqualTo(ext As Extents2d) As Boolean
            If Not ExtSet OrElse Not ext.ExtSet Then Return ExtSet = ext.ExtSet
            Return ExtMin.IsEqualTo(ext.ExtMin) AndAlso ExtMax.IsEqualTo(ext.ExtMax)
        End Function

        Public Shared Operator =(a As Extents2d, b As Extents2d) As Boolean
            Return a.IsEqualTo(b)
        End Operator

        Public Shared Operator <>(a As Extents2d, b As Extents2d) As Boolean
            Return Not a.IsEqualTo(b)
        End Operator

        Public Overrides Function Equals(obj As Object) As Boolean
            Return TypeOf obj Is Extents2d AndAlso IsEqualTo(DirectCast(obj, Extents2d))
        End Function

        Public Overrides Function GetHashCode() As Integer
            Return ExtMin.GetHashCode() Xor (ExtMax.GetHashCode() << 3)
        End Function

        Public Overrides Function ToString() As String
            Return "(" & ExtMin.ToString() & "," & ExtMax.ToString() & ")"
        End Function
    End Structure

End Namespace
