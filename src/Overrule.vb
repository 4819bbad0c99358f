Imports Teigha
Imports Teigha.DatabaseServices
Imports Teigha.GraphicsInterface
Imports Teigha.Geometry
Imports System.Drawing


''' <summary>
''' 
''' RegenOverrule Class
''' 
''' Objects for Grid Polyline Annotations
''' 
''' </summary>


Public Class RegenOverrule
    Inherits DrawableOverrule

#Region "Client Data Variables"

    ''' <summary>
    ''' These fields are Shared, so every instance reads and writes the same settings through its
    ''' instance properties.
    ''' </summary>
    Private Shared PrcAct As Boolean = False
    Private Shared PrcArc As Boolean = False
    Private Shared PrcLin As Boolean = False
    Private Shared PrcFac As Boolean = False
    Private Shared PrcFea As Boolean = False
    Private Shared PrcPln As Boolean = False
    Private Shared PrcPl3 As Boolean = False
    Private Shared MinLen As Double = 0.0
    Private Shared RefObj As Boolean = False
    Private Shared SegCol As Boolean = False
    Private Shared SegLbl As Boolean = False
    Private Shared SegArr As Boolean = False
    Private Shared SegGrd As Boolean = False
    Private Shared SegDis As Boolean = False
    ''' <summary>
    ''' Stays Nothing until DrwSlpDic is set.
    ''' </summary>
    Private Shared SlpDic As Dictionary(Of Double, Color)
    Private Shared VtxLbl As Boolean = False
    Private Shared VtxTic As Boolean = False
    Private Shared VtxSta As Boolean = False
    Private Shared VtxElv As Boolean = False
    Private Shared VtxLhl As Boolean = False
    Private Shared VtxOhl As Boolean = False

    Public Property PrcActTog As Boolean
        Get
            Return PrcAct
        End Get
        Set(ByVal value As Boolean)
            PrcAct = value
        End Set
    End Property

    Public Property PrcArcObj As Boolean
        Get
            Return PrcArc
        End Get
        Set(ByVal value As Boolean)
            PrcArc = value
        End Set
    End Property

    Public Property PrcLinObj As Boolean
        Get
            Return PrcLin
        End Get
        Set(ByVal value As Boolean)
            PrcLin = value
        End Set
    End Property


    Public Property PrcFacObj As Boolean
        Get
            Return PrcFac
        End Get
        Set(ByVal value As Boolean)
            PrcFac = value
        End Set
    End Property

    Public Property PrcFeaObj As Boolean
        Get
            Return PrcFea
        End Get
        Set(ByVal value As Boolean)
            PrcFea = value
        End Set
    End Property


    Public Property PrcPlnObj As Boolean
        Get
            Return PrcPln
        End Get
        Set(ByVal value As Boolean)
            PrcPln = value
        End Set
    End Property

    Public Property PrcPl3Obj As Boolean
        Get
            Return PrcPl3
        End Get
        Set(ByVal value As Boolean)
            PrcPl3 = value
        End Set
    End Property

    Public Property PrcRefObj As Boolean
        Get
            Return RefObj
        End Get
        Set(ByVal value As Boolean)
            RefObj = value
        End Set
    End Property


    Public Property DrwSegCol As Boolean
        Get
            Return SegCol
        End Get
        Set(ByVal value As Boolean)
            SegCol = value
        End Set
    End Property


    Public Property DrwSegLbl As Boolean
        Get
            Return SegLbl
        End Get
        Set(ByVal value As Boolean)
            SegLbl = value
        End Set
    End Property


    Public Property DrwSegArr As Boolean
        Get
            Return SegArr
        End Get
        Set(ByVal value As Boolean)
            SegArr = value
        End Set
    End Property


    Public Property DrwSegGrd As Boolean
        Get
            Return SegGrd
        End Get
        Set(ByVal value As Boolean)
            SegGrd = value
        End Set
    End Property

    Public Property DrwSegDis As Boolean
        Get
            Return SegDis
        End Get
        Set(ByVal value As Boolean)
            SegDis = value
        End Set
    End Property

    Public Property DrwSlpDic As Dictionary(Of Double, Color)
        Get
            Return SlpDic
        End Get
        Set(ByVal value As Dictionary(Of Double, Color))
            SlpDic = value
        End Set
    End Property

    Public Property DrwVtxLbl As Boolean
        Get
            Return VtxLbl
        End Get
        Set(ByVal value As Boolean)
            VtxLbl = value
        End Set
    End Property

    Public Property DrwVtxTic As Boolean
        Get
            Return VtxTic
        End Get
        Set(ByVal value As Boolean)
            VtxTic = value
        End Set
    End Property

    Public Property DrwVtxSta As Boolean
        Get
            Return VtxSta
        End Get
        Set(ByVal value As Boolean)
            VtxSta = value
        End Set
    End Property

    Public Property DrwVtxElv As Boolean
        Get
            Return VtxElv
        End Get
        Set(ByVal value As Boolean)
            VtxElv = value
        End Set
    End Property

    Public Property DrwVtxLhl As Boolean
        Get
            Return VtxLhl
        End Get
        Set(ByVal value As Boolean)
            VtxLhl = value
        End Set
    End Property

    Public Property DrwVtxOhl As Boolean
        Get
            Return VtxOhl
        End Get
        Set(ByVal value As Boolean)
            VtxOhl = value
        End Set
    End Property

    Public Property PrmMinLen As Double
        Get
            Return MinLen
        End Get
        Set(ByVal value As Double)
            MinLen = value
        End Set
    End Property

#End Region

End Class


#Region "Object Snap To Grid"

Public Class SnapOverrule

    Inherits OsnapOverrule

#Region "Override Functions"


#End Region

#Region "Client Data Variables"

#End Region

#Region "Client Data Functions"


#End Region


#Region "Geocoding Processing"


#End Region


End Class

#End Region


Module Support

#Region "Generic Support Functions"

    ''' <summary>
    ''' Gives a rough box starting at the origin: width is characters × text size × 0.95, and height
    ''' is the text size. Ten characters at size 2.5 give 23.75 by 2.5. The includeSpaces, raw and
    ''' context arguments are not used.
    ''' </summary>
    Public Function ExtentsBox(TxtSty As TextStyle, value1 As String, includeSpaces As Boolean, raw As Boolean, context As WorldDraw) As Extents2d

        Return New Extents2d(0, 0, value1.Length * TxtSty.TextSize * 0.95, TxtSty.TextSize)

    End Function

    ''' <summary>
    ''' Returns the colour of the last entry, in enumeration order, whose key is no greater than
    ''' |SlpVal|. For that to be the largest threshold reached, add keys in ascending order. With
    ''' keys 0, 5 and 10, a slope of -7 picks the colour at 5. Black is returned when nothing
    ''' matches.
    ''' </summary>
    Function RangeColor(ChkDIc As Dictionary(Of Double, Color), SlpVal As Double) As Color

        RangeColor = Color.Black

        For Each KVP As KeyValuePair(Of Double, Color) In ChkDIc
            If Math.Abs(SlpVal) >= KVP.Key Then
                RangeColor = KVP.Value
            End If
        Next

    End Function

#End Region

End Module
