' Stand-in for the web services the add-in calls (not the real services): the routing that sends
' the add-in's requests for the sites this server stands in for to it. It is the runtime's own
' request-creator setting for those address prefixes (WebRequest.RegisterPrefix, or the
' <system.net><webRequestModules> section of the program's .config file), so the add-in's calls
' stay as they are: https://nominatim.openstreetmap.org/search?q=x goes to
' http://127.0.0.1:<port>/nominatim.openstreetmap.org/search?q=x. No other site is routed.
Imports System.Net

Public Class Route
    Implements IWebRequestCreate

    ''' <summary>The sites whose addresses the add-in names in its code.</summary>
    Public Shared ReadOnly Property Sites As String() = {
        "http://dev.virtualearth.net/",
        "https://maps.googleapis.com/",
        "http://nationalmap.gov/",
        "http://s3.amazonaws.com/elevation-tiles-prod/",
        "https://nominatim.openstreetmap.org/",
        "http://api.openstreetmap.org/"}

    Private Shared SrvUrl As String
    Private Shared RegDon As Boolean = False

    ''' <summary>
    ''' Sends the sites' requests to the server at StandInUrl (e.g. "http://127.0.0.1:8777/") from
    ''' now on in this process; a later call changes the server.
    ''' </summary>
    Public Shared Sub Register(StandInUrl As String)
        SrvUrl = StandInUrl
        If RegDon Then Return
        For Each SitUrl As String In Sites
            WebRequest.RegisterPrefix(SitUrl, New Route)
        Next
        RegDon = True
    End Sub

    ''' <summary>
    ''' The server's address: the one given to Register, else the environment variable WEBSTANDIN
    ''' (for a .config file's webRequestModules entry); without either, requests go where they were
    ''' addressed.
    ''' </summary>
    Public Shared ReadOnly Property Target As String
        Get
            Return If(SrvUrl, Environment.GetEnvironmentVariable("WEBSTANDIN"))
        End Get
    End Property

    Public Function Create(ReqUri As Uri) As WebRequest Implements IWebRequestCreate.Create
        If String.IsNullOrEmpty(Target) Then Return WebRequest.CreateDefault(ReqUri)
        Return WebRequest.CreateDefault(New Uri(Target.TrimEnd("/"c) & "/" & ReqUri.Host & ReqUri.PathAndQuery))
    End Function

End Class
