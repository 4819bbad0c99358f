' Holds one surveyed point: its name, grid coordinates, raw description, drawing object, layer and
' an optional dictionary of extended fields. Location exposes the coordinates as a Point3d in
' easting, northing, elevation order, so it and the three coordinate properties read and write the
' same data.
Imports DotNetSupp.ArcSupport
Imports DotNetSupp.GenStrings
Imports Teigha.DatabaseServices
Imports Teigha.Geometry

Public Class SurveyPoint

    Public Property Point As String
    Public Property Northing As Double
    Public Property Easting As Double
    Public Property Elevation As Double
    Public Property RawDescription As String

    Private _FullDescription As String
    Public Property FullDescription As String
        Get
            ' The full description is derived from RawDescription through Points.FullDescParse on
            ' every read.
            Return Points.FullDescParse(_RawDescription)
        End Get
        Set(value As String)
            _FullDescription = value
        End Set
    End Property

    Public Property ObjectId As ObjectId
    Public Property IsValid As Boolean
    Public Property Layer As String

    Private _Extended As Dictionary(Of String, String)
    Public Property Extended As Dictionary(Of String, String)
        Get
            Return _Extended
        End Get
        Set(value As Dictionary(Of String, String))
            ' The assigned dictionary is copied, so later changes to the caller's dictionary do
            ' not reach this point; assigning Nothing keeps the current dictionary.
            If value IsNot Nothing Then
                _Extended = New Dictionary(Of String, String)(value)
            End If
        End Set
    End Property

    Public Property Tag As String

    Public Property Location As Point3d
        Get
            Return New Point3d(_Easting, _Northing, _Elevation)
        End Get
        Set(value As Point3d)
            _Northing = value.Y
            _Easting = value.X
            _Elevation = value.Z
        End Set
    End Property

    Sub New()
        ' "<Auto>" marks a point with no name yet, which Audit uses to tell it apart from named
        ' points.
        Point = "<Auto>"
        RawDescription = ""
        FullDescription = ""
        Extended = Nothing
        Tag = ""
    End Sub

    Sub New(PntLoc As Point3d)
        Point = "<Auto>"
        Northing = PntLoc.Y
        Easting = PntLoc.X
        Elevation = PntLoc.Z
        RawDescription = ""
        FullDescription = ""
        Extended = Nothing
        Tag = ""
    End Sub

    Public Overrides Function ToString() As String
        ToString = ""
        ToString &= "Point: " & Point & vbNewLine
        ToString &= "Northing: " & Northing.ToString & vbNewLine
        ToString &= "Easting: " & Easting.ToString & vbNewLine
        ToString &= "Elevation: " & Elevation.ToString & vbNewLine
        ToString &= "Description: " & RawDescription.ToString
        If Extended IsNot Nothing Then
            ' A line of 30 dashes separates the fixed fields from the extended key and value
            ' lines, which appear only when a dictionary is present.
            ToString &= vbNewLine & StrDup(30, "-")
            For Each KeyPar In Extended
                ToString &= vbNewLine & KeyPar.Key & ": " & KeyPar.Value
            Next
        End If
    End Function

End Class
