Imports DotNetSupp
Imports Teigha.Colors

Public Module SupExtColor

    ''' <summary>
    ''' Colour index 256 means ByLayer, and 0 below means ByBlock; String2Index returns them for
    ''' those names.
    ''' </summary>
    Public Const ColorByLayer = 256
    Public Const ColorByBlock = 0

    ' #######################################################################################################
    Public Function ACI2RGB(AciCol As Integer) As Long

        ' Math.Abs makes a negative index such as -3 look up the same colour as 3.
        ACI2RGB = GenColor.ECL2RGB(EntityColor.LookUpRgb(Math.Abs(AciCol)))

    End Function

    ' #######################################################################################################
    Public Function ACI2System(AciCol As Integer) As System.Drawing.Color

        ' Unlike ACI2RGB, the sign is kept here, so a negative index is passed on unchanged.
        ACI2System = Color.FromColorIndex(ColorMethod.ByAci, AciCol).ColorValue

    End Function

    ' #######################################################################################################
    Public Function ByLayerColor() As Color

        ByLayerColor = Color.FromColorIndex(ColorMethod.ByAci, ColorByLayer)

    End Function

    ' #######################################################################################################
    Public Function ClosestACI(ChkCol As System.Drawing.Color) As Integer
        ' Pure black skips the lookup and gives 7, the same index String2Index returns for
        ' "WHITE".
        If (ChkCol.R = 0 And ChkCol.G = 0 And ChkCol.B = 0) Then
            Return 7
        Else
            Return EntityColor.LookUpAci(ChkCol.R, ChkCol.G, ChkCol.B)
        End If
    End Function

    ' #######################################################################################################
    Public Function Color2System(ColVal As Color) As System.Drawing.Color

        ' The three-argument FromArgb makes the result fully opaque.
        Color2System = Drawing.Color.FromArgb(ColVal.Red, ColVal.Green, ColVal.Blue)

    End Function

    ' #######################################################################################################
    Public Function String2Color(ColStr As String) As Color

        ' This default is returned when a comma string has neither 3 nor 4 parts.
        String2Color = New Color

        If ColStr.Contains(",") Then
            Dim ColList As List(Of String) = New List(Of String)(ColStr.Split(","))
            If ColList.Count = 3 Then
                String2Color = Color.FromRgb(CInt(ColList.Item(0)), CInt(ColList.Item(1)), CInt(ColList.Item(2)))
            ElseIf ColList.Count = 4 Then
                ' With four parts the first is skipped, so "255,10,20,30" gives RGB 10,20,30.
                String2Color = Color.FromRgb(CInt(ColList.Item(1)), CInt(ColList.Item(2)), CInt(ColList.Item(3)))
            End If
        Else
            ' The text is converted implicitly to a number, so it must hold a numeric index.
            String2Color = Color.FromColorIndex(ColorMethod.ByAci, ColStr)
        End If

    End Function

    ' #######################################################################################################
    Public Function String2Index(ColStr As String) As Integer

        ' 7 is returned for text that is not valid, a non-numeric word with no comma, or a comma
        ' list without exactly 3 parts.
        Dim Result As Integer = 7

        If GenStrings.IsValid(ColStr) Then
            ' ToUpper makes the name match case-insensitive, so "red" and "Red" both give 1.
            Select Case ColStr.ToUpper
                Case "BYBLOCK"
                    Return ColorByBlock
                Case "RED"
                    Return 1
                Case "YELLOW"
                    Return 2
                Case "GREEN"
                    Return 3
                Case "CYAN"
                    Return 4
                Case "BLUE"
                    Return 5
                Case "MAGENTA"
                    Return 6
                Case "WHITE"
                    Return 7
                Case "BYLAYER"
                    Return ColorByLayer
                Case Else
                    If Not ColStr.Contains(",") Then
                        If IsNumeric(ColStr) Then Result = GenStrings.ToInteger(ColStr)
                    Else
                        Dim ColList As List(Of String) = New List(Of String)(ColStr.Split(","))
                        If ColList.Count = 3 Then
                            ' Implicit conversion to Byte means a part outside 0 to 255, such as
                            ' "300", raises an overflow.
                            Dim Red As Byte = ColList.Item(0)
                            Dim Green As Byte = ColList.Item(1)
                            Dim Blue As Byte = ColList.Item(2)
                            Result = EntityColor.LookUpAci(Red, Green, Blue)
                        End If
                    End If
            End Select
        End If

        String2Index = Result

    End Function

    ' #######################################################################################################
    Public Function String2System(ColStr As String) As System.Drawing.Color

        ' 0 stays black when a comma string does not split into exactly 3 parts.
        Dim OleCol As Long = 0

        If ColStr.Contains(",") Then
            Dim ColStrings() As String = ColStr.Split(",")
            If ColStrings.Length = 3 Then
                ' RGB puts red in the low byte, which is the order FromOle reads back.
                OleCol = RGB(CInt(ColStrings(0)), CInt(ColStrings(1)), CInt(ColStrings(2)))
            End If

        Else
#Disable Warning BC42016
            ' The string goes to LookUpRgb by implicit conversion; warning BC42016 is silenced
            ' only around this line.
            OleCol = GenColor.ECL2RGB(EntityColor.LookUpRgb(ColStr))
#Enable Warning BC42016
        End If

        String2System = System.Drawing.ColorTranslator.FromOle(OleCol)

    End Function

    ' #######################################################################################################
    Public Function System2Color(ColVal As System.Drawing.Color) As Color

        ' Alpha is dropped, since FromRgb takes only red, green and blue.
        System2Color = Color.FromRgb(ColVal.R, ColVal.G, ColVal.B)

    End Function

End Module
