' Turns parts of a KML document into Teigha drawing entities and collects its names and values
' into a flat dictionary. KmlPolyline and KmlPoint build entities on a given layer from coordinate
' text. KmlPolyStyle then sets a polyline's width and colour from a style node, using Gei2Color to
' decode eight-hex-digit colours; GeiColor decodes the same text to an integer colour. KmlTable
' pulls the cell text of HTML table rows out of a string. BuildXmlList walks an XML tree and fills
' the class's _XmlDic, skipping names listed in _XmlExc and shortening names with StripPrefix.
Imports System.Xml

Imports DotNetSupp
Imports DotNetSupp.GeoComp
Imports DotNetSupp.XMLFuncs

Imports Teigha.Runtime
Imports Teigha.DatabaseServices
Imports Teigha.Colors
Imports Teigha.Geometry
Imports TorneTix.GeneralFunctions
Imports TorneTix.IcadEntities
Imports System.Drawing.Drawing2D


Partial Public Class MapFile

    Private Enum ColorIdxNumEnum
        ''' <summary>
        ''' 256 is the colour index that means ByLayer, so an entity given it takes the colour of
        ''' its layer.
        ''' </summary>
        ByLayer = 256
    End Enum

    Public Structure WorldFile
        Dim HorSiz As Double
        Dim VerRot As Double
        Dim HorRot As Double
        Dim VerSiz As Double
        Dim UlcHor As Double
        Dim UlcVer As Double
        Dim ValRes As Boolean
        Dim LlcPnt As Point3d
        Dim UlcPnt As Point3d
        Dim UrcPnt As Point3d
        Dim LrcPnt As Point3d
    End Structure

#Region "MapWorks190 MapFile Routines"

    ''' <summary>
    ''' The text is read as four hex pairs. Red comes from the last pair, green from the third and
    ''' blue from the second, and the first pair is not used. For "FF0000FF" the pairs are FF, 00,
    ''' 00, FF, giving RGB(255,0,0). Text of any length other than 8 gives 0, and a non-hex digit
    ''' makes the conversion throw.
    ''' </summary>
    Private Function GeiColor(GeiStr As String) As Long

        GeiColor = 0

        If GeiStr.Length = 8 Then

            Dim TmpStr As String = GeiStr.ToUpper
            Dim R As Integer = "&H" & TmpStr.Substring(0, 2)
            Dim G As Integer = "&H" & TmpStr.Substring(2, 2)
            Dim B As Integer = "&H" & TmpStr.Substring(4, 2)
            Dim A As Integer = "&H" & TmpStr.Substring(6, 2)

            GeiColor = Information.RGB(A, B, G)

        End If

    End Function

    ''' <summary>
    ''' Uses the same pair order as GeiColor but returns a Teigha colour; text of any other length
    ''' gives black.
    ''' </summary>
    Private Function Gei2Color(GeiStr As String) As Color

        Gei2Color = Color.FromRgb(0, 0, 0)

        If GeiStr.Length = 8 Then

            Dim TmpStr As String = GeiStr.ToUpper
            Dim R As Integer = "&H" & TmpStr.Substring(0, 2)
            Dim G As Integer = "&H" & TmpStr.Substring(2, 2)
            Dim B As Integer = "&H" & TmpStr.Substring(4, 2)
            Dim A As Integer = "&H" & TmpStr.Substring(6, 2)

            Gei2Color = Color.FromRgb(CByte(A), CByte(B), CByte(G))

        End If

    End Function

    ''' <summary>
    ''' Each child that yields two or more points builds a new polyline that replaces any earlier
    ''' one, so the last such child wins, and Nothing is returned when no child qualifies. Passing
    ''' Double.MinValue as OvrElv takes the elevation from the first point's Z; other vertex Z
    ''' values are dropped because the polyline is flat.
    ''' </summary>
    Private Function KmlPolyline(SubNod As XmlNode, LayOid As ObjectId,
                                 OvrElv As Double, Optional StyNam As String = "") As Polyline

        KmlPolyline = Nothing

        Dim PntArr As List(Of Point3d)

        For Each ChlNod As XmlNode In SubNod.ChildNodes

            ' The list is reset for each child, so a child of any other kind leaves it empty and
            ' is skipped.
            PntArr = New List(Of Point3d)

            Select Case ChlNod.LocalName
                Case "coordinates"
                    PntArr = PntParseStr(ChlNod.InnerText.Trim, "X,Y,Z")

                Case "outerBoundaryIs", "innerBoundaryIs"
                    ' A boundary child must hold LinearRing and coordinates; if either is missing,
                    ' the XmlNode indexer returns Nothing and reading InnerText throws.
                    PntArr = PntParseStr(ChlNod("LinearRing")("coordinates").InnerText.Trim, "X,Y,Z")

            End Select

            If PntArr.Count > 1 Then

                KmlPolyline = New Polyline(PntArr.Count)
                KmlPolyline.SetDatabaseDefaults()

                For I As Integer = 0 To PntArr.Count - 1
                    Dim PntPnt As Point3d = PntArr(I)
                    Dim VtxPnt As New Point2d(PntPnt.X, PntPnt.Y)
                    KmlPolyline.AddVertexAt(I, VtxPnt, 0, 0, 0)

                Next
                KmlPolyline.Elevation = IIf(OvrElv > Double.MinValue, OvrElv, PntArr(0).Z)

                KmlPolyline.Plinegen = True
                KmlPolyline.LayerId = LayOid
                KmlPolyline.ColorIndex = ColorIdxNumEnum.ByLayer

            End If

        Next

    End Function
    ''' <summary>
    ''' Only LineStyle children are read, and names are matched without regard to case. Width is
    ''' multiplied by 1.0 when InsUni is 2 or 10 and by 0.3 when it is 6; any other InsUni leaves
    ''' the width unchanged. Val gives 0 for non-numeric text, and a width of "2.5" with InsUni 6
    ''' becomes 0.75.
    ''' </summary>
    Private Sub KmlPolyStyle(ByRef PlnObj As Polyline, StyNod As XmlNode, InsUni As Integer)

        For Each SubNod As XmlNode In StyNod.ChildNodes
            Select Case SubNod.LocalName.ToUpper
                Case "LINESTYLE"
                    For Each LinNod As XmlNode In SubNod.ChildNodes
                        Select Case LinNod.LocalName.ToUpper
                            Case "WIDTH"
                                Select Case InsUni
                                    Case 2 ' Feet
                                        PlnObj.ConstantWidth = Val(LinNod.InnerText) * 1.0
                                    Case 6 ' Meters
                                        PlnObj.ConstantWidth = Val(LinNod.InnerText) * 0.3
                                    Case 10 ' Miles
                                        PlnObj.ConstantWidth = Val(LinNod.InnerText) * 1.0
                                End Select
                            Case "COLOR"
                                PlnObj.Color = Gei2Color(LinNod.InnerText)
                        End Select
                    Next
            End Select
        Next

    End Sub
    ''' <summary>
    ''' Only the first two comma-separated values are used, as X and Y, and the point is placed at Z
    ''' 0. Fewer than two values makes the index throw, and a non-numeric part makes the conversion
    ''' to Double throw.
    ''' </summary>
    Private Function KmlPoint(SubNod As XmlNode, LayOid As ObjectId) As DBPoint

        Dim ValStr As String = SubNod("coordinates").InnerText.Trim
        Dim SplStr As New List(Of String)(ValStr.Split(","c))
        Dim PtnHor As Double = SplStr(0)
        Dim PntVer As Double = SplStr(1)
        If SplStr.Count > 2 Then Dim PntElv As Double = SplStr(2)
        Dim ParPnt As New Point3d(PtnHor, PntVer, 0)

        KmlPoint = New DBPoint(ParPnt)
        KmlPoint.SetDatabaseDefaults()
        KmlPoint.LayerId = LayOid
        KmlPoint.ColorIndex = ColorIdxNumEnum.ByLayer

    End Function
    ''' <summary>
    ''' Text between one tag and the next is kept only when the tag before it is exactly
    ''' "&lt;td&gt;", so cells written with attributes are left out. The cells of a row are joined
    ''' with "|", and the row is added when the scan reaches the tag after its "&lt;/tr&gt;". For
    ''' "&lt;tr&gt;&lt;td&gt;a&lt;/td&gt;&lt;td&gt;b&lt;/td&gt;&lt;/tr&gt;&lt;/table&gt;" the result
    ''' is one row, "a|b".
    ''' </summary>
    Private Function KmlTable(PrcStr As String) As List(Of String)

        KmlTable = New List(Of String)

        Dim TblStr As String = ""
        Dim TagStr As String = ""
        Dim BegNdx As Integer = 0
        Dim EndNdx As Integer = 0

        Do Until BegNdx = -1

            BegNdx = PrcStr.IndexOf("<", BegNdx)

            If BegNdx > -1 Then

                ' EndNdx marks the '>' of the previous tag, so a gap of more than one means there
                ' is text between the two tags.
                If BegNdx > EndNdx + 1 Then
                    If TagStr = "<td>" Then
                        TblStr &= IIf(GenStrings.IsValid(TblStr), "|", "")
                        TblStr &= PrcStr.Substring(EndNdx + 1, BegNdx - EndNdx - 1)
                    End If
                End If

                If TagStr = "</tr>" Then
                    KmlTable.Add(TblStr)
                    TblStr = ""
                End If

                EndNdx = PrcStr.IndexOf(">", BegNdx)
                TagStr = PrcStr.Substring(BegNdx, EndNdx - BegNdx + 1)
                BegNdx = EndNdx

            End If

        Loop

    End Function

    ''' <summary>
    ''' Recursion follows the first child and then each next sibling, so its depth grows with both
    ''' nesting and the number of siblings. Attributes are stored under element_attribute and text
    ''' under grandparent_parent, both without prefixes. For example,
    ''' &lt;Point&gt;&lt;coordinates&gt;1,2&lt;/coordinates&gt;&lt;/Point&gt; stores
    ''' "Point_coordinates" = "1,2". The first value for a key is kept and later ones are dropped.
    ''' </summary>
    Public Sub BuildXmlList(ByVal CurNod As Xml.XmlNode)

        If TypeOf CurNod Is Xml.XmlElement Then
            If CurNod.Value IsNot Nothing Then
                If Not _XmlExc.Contains(CurNod.Name) Then _XmlDic.Add(StripPrefix(CurNod.Name), StripPrefix(CurNod.Value.ToString))
            End If
            If CurNod.Attributes IsNot Nothing Then
                For Each AtrBut As Xml.XmlNode In CurNod.Attributes
                    If Not _XmlExc.Contains(AtrBut.Name) Then
                        Dim AtrSty As String = StripPrefix(CurNod.Name) & "_" & StripPrefix(AtrBut.Name)
                        If Not _XmlDic.ContainsKey(AtrSty) Then _XmlDic.Add(AtrSty, StripPrefix(AtrBut.Value.ToString))
                    End If
                Next
            End If

            If CurNod.HasChildNodes Then
                Call BuildXmlList(CurNod.FirstChild)
            End If

        ElseIf TypeOf CurNod Is Xml.XmlText Then
            Dim SubTyp As String = StripPrefix(CurNod.ParentNode.ParentNode.Name)
            Dim SubNam As String = StripPrefix(CurNod.ParentNode.Name)
            Dim KeySty As String = SubTyp & "_" & SubNam
            If Not KeySty.Contains("LinearRing") Then
                If Not _XmlDic.ContainsKey(KeySty) Then _XmlDic.Add(KeySty, StripPrefix(CurNod.InnerText))
            End If
        End If

        If CurNod.NextSibling IsNot Nothing Then
            Call BuildXmlList(CurNod.NextSibling)
        End If

    End Sub

    ''' <summary>
    ''' Removes a namespace prefix only when CharOccurs counts exactly one colon, so "kml:Placemark"
    ''' becomes "Placemark" while a name with two colons is left as it is.
    ''' </summary>
    Private Function StripPrefix(ByVal ChkStr As String) As String

        StripPrefix = ChkStr

        Dim PrfNdx As Integer

        If CharOccurs(StripPrefix, ":") = 1 Then
            PrfNdx = StripPrefix.IndexOf(":")
            If PrfNdx > -1 Then StripPrefix = StripPrefix.Substring(PrfNdx + 1)
        End If

    End Function
#End Region

End Class
