' Stand-in for the CAD host (not the real host API): Teigha.Colors, colours by index (ACI), by RGB, by layer or block.
Namespace Teigha.Colors

    ''' <summary>How a colour is given, with the host's numeric values.</summary>
    Public Enum ColorMethod
        ByLayer = 192
        ByBlock = 193
        ByColor = 194
        ByAci = 195
        ByPen = 196
        Foreground = 197
        LayerOff = 198
        LayerFrozen = 199
        None = 200
    End Enum

    ''' <summary>A colour: an AutoCAD colour index (1-255), a true colour, ByLayer or ByBlock.</summary>
    Partial Public NotInheritable Class Color
        Private Mth As ColorMethod = ColorMethod.ByLayer
        Private Idx As Short = 256
        Private Rv, Gv, Bv As Byte

        Public Sub New()
        End Sub

        ''' <summary>A colour by index; index 256 means ByLayer and 0 ByBlock whatever method is given.</summary>
        Public Shared Function FromColorIndex(colorMethod As ColorMethod, colorIndex As Short) As Color
            Dim Clr As New Color()
            If colorIndex = 256 OrElse colorMethod = ColorMethod.ByLayer Then
                Clr.Mth = ColorMethod.ByLayer : Clr.Idx = 256
            ElseIf colorIndex = 0 OrElse colorMethod = ColorMethod.ByBlock Then
                Clr.Mth = ColorMethod.ByBlock : Clr.Idx = 0
            Else
                If colorIndex < 0 OrElse colorIndex > 256 Then Throw New ArgumentOutOfRangeException(NameOf(colorIndex))
                Clr.Mth = colorMethod : Clr.Idx = colorIndex
            End If
            Dim Rgb As Integer = EntityColor.LookUpRgb(CByte(Math.Min(255, CInt(Clr.Idx))))
            If Clr.Idx = 256 OrElse Clr.Idx = 0 Then Rgb = &HFFFFFF
            Clr.Rv = CByte((Rgb >> 16) And 255) : Clr.Gv = CByte((Rgb >> 8) And 255) : Clr.Bv = CByte(Rgb And 255)
            Return Clr
        End Function

        ''' <summary>A true colour.</summary>
        Public Shared Function FromRgb(red As Byte, green As Byte, blue As Byte) As Color
            Return New Color() With {.Mth = ColorMethod.ByColor, .Rv = red, .Gv = green, .Bv = blue, .Idx = EntityColor.LookUpAci(red, green, blue)}
        End Function

        ''' <summary>A true colour from a .NET colour.</summary>
        Public Shared Function FromColor(value As System.Drawing.Color) As Color
            Return FromRgb(value.R, value.G, value.B)
        End Function

        Public ReadOnly Property ColorMethod As ColorMethod
            Get
                Return Mth
            End Get
        End Property

        ''' <summary>The colour index: the one given, 256 for ByLayer, 0 for ByBlock, the nearest index for a true colour.</summary>
        Public ReadOnly Property ColorIndex As Short
            Get
                Return Idx
            End Get
        End Property

        Public ReadOnly Property Red As Byte
            Get
                Return Rv
            End Get
        End Property

        Public ReadOnly Property Green As Byte
            Get
                Return Gv
            End Get
        End Property

        Public ReadOnly Property Blue As Byte
            Get
                Return Bv
            End Get
        End Property

        Public ReadOnly Property R As Byte
            Get
                Return Rv
            End Get
        End Property

        Public ReadOnly Property G As Byte
            Get
                Return Gv
            End Get
        End Property

        Public ReadOnly Property B As Byte
            Get
                Return Bv
            End Get
        End Property

        ''' <summary>A .NET colour taken as a true colour.</summary>
        Public Shared Widening Operator CType(value As System.Drawing.Color) As Color
            Return FromColor(value)
        End Operator

        Public Shared Widening Operator CType(value As Color) As System.Drawing.Color
            Return If(value Is Nothing, System.Drawing.Color.Empty, value.ColorValue)
        End Operator

        ''' <summary>The colour as a .NET colour (ByLayer and ByBlock show white).</summary>
        Public ReadOnly Property ColorValue As System.Drawing.Color
            Get
                Return System.Drawing.Color.FromArgb(Rv, Gv, Bv)
            End Get
        End Property

        Public ReadOnly Property IsByLayer As Boolean
            Get
                Return Mth = ColorMethod.ByLayer
            End Get
        End Property

        Public ReadOnly Property IsByBlock As Boolean
            Get
                Return Mth = ColorMethod.ByBlock
            End Get
        End Property

        Public ReadOnly Property IsByAci As Boolean
            Get
                Return Mth = ColorMethod.ByAci
            End Get
        End Property

        Public ReadOnly Property IsByColor As Boolean
            Get
                Return Mth = ColorMethod.ByColor
            End Get
        End Property

        Public ReadOnly Property EntityColor As EntityColor
            Get
                Return New EntityColor(Mth, Idx, Rv, Gv, Bv)
            End Get
        End Property

        ''' <summary>The name the host shows: BYLAYER, BYBLOCK, the index, or "r,g,b".</summary>
        Public ReadOnly Property ColorNameForDisplay As String
            Get
                Select Case Mth
                    Case ColorMethod.ByLayer : Return "BYLAYER"
                    Case ColorMethod.ByBlock : Return "BYBLOCK"
                    Case ColorMethod.ByColor : Return Rv & "," & Gv & "," & Bv
                    Case Else
                        Select Case Idx
                            Case 1 : Return "red"
                            Case 2 : Return "yellow"
                            Case 3 : Return "green"
                            Case 4 : Return "cyan"
                            Case 5 : Return "blue"
                            Case 6 : Return "magenta"
                            Case 7 : Return "white"
                            Case Else : Return Idx.ToString()
                        End Select
                End Select
            End Get
        End Property

        Public Overrides Function Equals(obj As Object) As Boolean
            Dim Other As Color = TryCast(obj, Color)
            If Other Is Nothing Then Return False
            If Mth <> Other.Mth Then Return False
            If Mth = ColorMethod.ByColor Then Return Rv = Other.Rv AndAlso Gv = Other.Gv AndAlso Bv = Other.Bv
            Return Idx = Other.Idx
        End Function

        Public Overrides Function GetHashCode() As Integer
            Return (CInt(Mth) << 24) Xor (CInt(Rv) << 16) Xor (CInt(Gv) << 8) Xor Bv Xor Idx
        End Function

        Public Overrides Function ToString() As String
            Return ColorNameForDisplay
        End Function
    End Class

    ''' <summary>The packed form of a colour, and the index palette's lookups.</summary>
    Partial Public Structure EntityColor
        Public ReadOnly Property ColorMethod As ColorMethod
        Public ReadOnly Property ColorIndex As Short
        Public ReadOnly Property Red As Byte
        Public ReadOnly Property Green As Byte
        Public ReadOnly Property Blue As Byte

        Friend Sub New(method As ColorMethod, index As Short, r As Byte, g As Byte, b As Byte)
            ColorMethod = method : ColorIndex = index : Red = r : Green = g : Blue = b
        End Sub

        Private Shared Palette As Integer()

        ''' <summary>The 256 colours of the index palette, each packed as &amp;H00RRGGBB.</summary>
        Private Shared Function Aci() As Integer()
            If Palette IsNot Nothing Then Return Palette
            Dim Pal(255) As Integer
            Dim Basic As Integer() = {&H0, &HFF0000, &HFFFF00, &HFF00, &HFFFF, &HFF, &HFF00FF, &HFFFFFF, &H808080, &HC0C0C0}
            For I As Integer = 0 To 9 : Pal(I) = Basic(I) : Next
            ' 10-249: 24 hues 15 degrees apart, each in five values, full and half saturation.
            Dim Vals As Integer() = {255, 204, 153, 127, 76}
            For I As Integer = 10 To 249
                Dim Hue As Integer = (I - 10) \ 10, Sub10 As Integer = (I - 10) Mod 10
                Dim V As Integer = Vals(Sub10 \ 2)
                Dim Lo As Integer = If(Sub10 Mod 2 = 0, 0, V \ 2)
                Dim Sector As Integer = Hue \ 4
                Dim Frac As Double = (Hue Mod 4) / 4.0
                Dim Up As Integer = Lo + CInt(Math.Floor((V - Lo) * Frac))
                Dim Down As Integer = V - CInt(Math.Ceiling((V - Lo) * Frac))
                Dim R, G, B As Integer
                Select Case Sector
                    Case 0 : R = V : G = Up : B = Lo
                    Case 1 : R = Down : G = V : B = Lo
                    Case 2 : R = Lo : G = V : B = Up
                    Case 3 : R = Lo : G = Down : B = V
                    Case 4 : R = Up : G = Lo : B = V
                    Case Else : R = V : G = Lo : B = Down
                End Select
                Pal(I) = (R << 16) Or (G << 8) Or B
            Next
            Dim Grays As Integer() = {51, 91, 132, 173, 214, 255}
            For I As Integer = 0 To 5 : Pal(250 + I) = (Grays(I) << 16) Or (Grays(I) << 8) Or Grays(I) : Next
            Palette = Pal
            Return Pal
        End Function

        ''' <summary>The colour of an index, packed as &amp;H00RRGGBB (red in bits 16-23).</summary>
        Public Shared Function LookUpRgb(colorIndex As Byte) As Integer
            Return Aci()(colorIndex)
        End Function

        ''' <summary>The index (1-255) of the palette colour nearest to an RGB colour.</summary>
        Public Shared Function LookUpAci(red As Byte, green As Byte, blue As Byte) As Short
            Dim Pal As Integer() = Aci()
            Dim Best As Integer = 7, BestDst As Long = Long.MaxValue
            For I As Integer = 1 To 255
                Dim Dr As Long = ((Pal(I) >> 16) And 255) - red, Dg As Long = ((Pal(I) >> 8) And 255) - green, Db As Long = (Pal(I) And 255) - blue
                Dim Dst As Long = Dr * Dr + Dg * Dg + Db * Db
                If Dst < BestDst Then BestDst = Dst : Best = I
                If Dst = 0 Then Exit For
            Next
            Return CShort(Best)
        End Function
    End Structure

    Public Enum TransparencyMethod
        ByLayer = 0
        ByBlock = 1
        ByAlpha = 2
        ErrorValue = 3
    End Enum

    ''' <summary>How see-through an object is: by layer, by block, or an alpha (0 clear, 255 solid).</summary>
    Partial Public Structure Transparency
        Private Mth As TransparencyMethod
        Private Alp As Byte

        Public Sub New(alpha As Byte)
            Mth = TransparencyMethod.ByAlpha : Alp = alpha
        End Sub

        Public Sub New(method As TransparencyMethod)
            Mth = method : Alp = 255
        End Sub

        Public ReadOnly Property Alpha As Byte
            Get
                Return If(Mth = TransparencyMethod.ByAlpha, Alp, CByte(255))
            End Get
        End Property

        Public ReadOnly Property TransparencyMethod As TransparencyMethod
            Get
                Return Mth
            End Get
        End Property

        Public ReadOnly Property IsByAlpha As Boolean
            Get
                Return Mth = TransparencyMethod.ByAlpha
            End Get
        End Property

        Public ReadOnly Property IsByLayer As Boolean
            Get
                Return Mth = TransparencyMethod.ByLayer
            End Get
        End Property

        Public ReadOnly Property IsByBlock As Boolean
            Get
                Return Mth = TransparencyMethod.ByBlock
            End Get
        End Property
    End Structure

End Namespace
