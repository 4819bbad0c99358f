' Stand-in for the CAD host (not the real host API): what a raster image reads from its image definition.
Imports Teigha.Geometry

Namespace Teigha.DatabaseServices

    Partial Public Class RasterImage

        ''' <summary>The image definition the picture shows, or Nothing.</summary>
        Private Function ImageDef() As RasterImageDef
            If ImageDefId.IsNull Then Return Nothing
            Return TryCast(ImageDefId.Database.Lookup(ImageDefId.Handle.Value), RasterImageDef)
        End Function

        Private Sub DefPixelSize(ByRef w As Double, ByRef h As Double)
            Dim Def As RasterImageDef = ImageDef()
            If Def Is Nothing Then Return
            Dim Sz As Vector2d = Def.Size
            If Sz.X > 0 AndAlso Sz.Y > 0 Then w = Sz.X : h = Sz.Y
        End Sub

        ''' <summary>Links the picture to its definition (the definition then counts it).</summary>
        Public Sub AssociateRasterDef(imageDef As RasterImageDef)
            ImageDefId = imageDef.ObjectId
        End Sub

        ''' <summary>The picture's width in pixels.</summary>
        Public ReadOnly Property ImageWidth As Double
            Get
                Dim W, H As Double
                PixelSize(W, H)
                Return W
            End Get
        End Property

        ''' <summary>The picture's height in pixels.</summary>
        Public ReadOnly Property ImageHeight As Double
            Get
                Dim W, H As Double
                PixelSize(W, H)
                Return H
            End Get
        End Property

        ''' <summary>The definition's name in the drawing's image dictionary (else its file name without extension).</summary>
        Public ReadOnly Property Name As String
            Get
                Dim Def As RasterImageDef = ImageDef()
                If Def Is Nothing Then Return ""
                Dim DicId As ObjectId = RasterImageDef.GetImageDictionary(Def.Database)
                Dim Dic As DBDictionary = If(DicId.IsNull, Nothing, TryCast(DicId.Database.Lookup(DicId.Handle.Value), DBDictionary))
                Dim Nam As String = If(Dic Is Nothing, Nothing, Dic.NameAt(Def.ObjectId))
                Return If(String.IsNullOrEmpty(Nam), IO.Path.GetFileNameWithoutExtension(Def.SourceFileName), Nam)
            End Get
        End Property

        ''' <summary>The definition's file as given.</summary>
        Public ReadOnly Property Path As String
            Get
                Dim Def As RasterImageDef = ImageDef()
                Return If(Def Is Nothing, "", Def.SourceFileName)
            End Get
        End Property
    End Class

End Namespace
