' Holds per-instance state for MapPublish (a zoom range, two key strings, Teigha ObjectIds and
' survey points) and builds its components on construction.
Imports Teigha.DatabaseServices

Partial Public Class MapPublish

    Private DwgCod As String = ""
    Private IsInit As Boolean = True

    Private MinZom As Integer
    Private MaxZom As Integer
    Private ObjKey As String = "MapFilPub"

    ''' <summary>
    ''' Created empty for each instance, so ObjectIds gathered by one instance never reach another.
    ''' </summary>
    Private OidLst As New List(Of ObjectId)

    Private FilKey As String = "MapPublish KML Settings"
    Private KmlSet As String = ""

    ' ===================================================================

    Private OrgCap As String = ""

    ' ===================================================================

    Private SvyPts As List(Of SurveyPoint)

    Public Sub New()
        InitializeComponent()
    End Sub

End Class
