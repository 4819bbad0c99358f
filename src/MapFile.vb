' Holds the shared state of a map file: creator and description text, a timestamp, the entity
' list, a target layer, option flags and coordinate bounds. Extents pairs the current minimum and
' maximum fields into one box.
Imports Teigha.Geometry
Imports Teigha.DatabaseServices
Imports Teigha.Colors


'Handles the reading/writing of MapWorks files.
Partial Public Class MapFile

#Region " Properties "

    Private _CreNam As String = ""
    Public Property Creator As String
        Get
            Return _CreNam
        End Get
        Set(value As String)
            _CreNam = value
        End Set
    End Property

    Private _DesStr As String = ""
    Public Property Description As String
        Get
            Return _DesStr
        End Get
        Set(value As String)
            _DesStr = value
        End Set
    End Property

    ''' <summary>
    ''' Set to the local time when the instance is created, not when anything is read or written.
    ''' </summary>
    Private _DatTim As DateTime = Now
    Public Property DateTime As DateTime
        Get
            Return _DatTim
        End Get
        Set(ByVal value As DateTime)
            _DatTim = value
        End Set
    End Property

    Private _EntLst As New List(Of Entity)
    ''' <summary>
    ''' The getter hands out the same list object, so callers adding to it change this map's
    ''' contents directly.
    ''' </summary>
    Public Property Entities As List(Of Entity)
        Get
            Return _EntLst
        End Get
        Set(ByVal value As List(Of Entity))
            _EntLst = value
        End Set
    End Property

    ''' <summary>
    ''' Read once when the instance is created, so a later change to that database's current layer
    ''' is not picked up here.
    ''' </summary>
    Private _CurLay As ObjectId = SupExtDatabase.ActDbs.Clayer
    Public Property LayerId As ObjectId
        Get
            Return _CurLay
        End Get
        Set(ByVal value As ObjectId)
            _CurLay = value
        End Set
    End Property

    Private _ExtDat As Boolean = False
    Public Property Extended As Boolean
        Get
            Return _ExtDat
        End Get
        Set(ByVal value As Boolean)
            _ExtDat = value
        End Set
    End Property

    Private _ValMap As Boolean = False
    ''' <summary>
    ''' Has no setter, so only code inside the class can change the flag.
    ''' </summary>
    Public ReadOnly Property IsValid As Boolean
        Get
            Return _ValMap
        End Get
    End Property

    Private _HdrOnl As Boolean = False

    Private _HorUni As Integer = 0

    ''' <summary>
    ''' The minimums start at the largest double and the maximums at the smallest, so until they are
    ''' updated Extents gets a minimum corner above its maximum.
    ''' </summary>
    Private _MinEas As Double = Double.MaxValue
    Private _MinNor As Double = Double.MaxValue
    Private _MinElv As Double = Double.MaxValue

    Private _MaxEas As Double = Double.MinValue
    Private _MaxNor As Double = Double.MinValue
    Private _MaxElv As Double = Double.MinValue

    Public ReadOnly Property Extents As Extents3d
        Get
            Dim MinPnt As New Point3d(_MinEas, _MinNor, _MinElv)
            Dim MaxPnt As New Point3d(_MaxEas, _MaxNor, _MaxElv)
            Return New Extents3d(MinPnt, MaxPnt)
        End Get
    End Property

    Private _XmlDic As Dictionary(Of String, String)
    Private _XmlExc As List(Of String)

#End Region

End Class
