' Stand-in for the CAD host (not the real host API): image definitions (the image files raster images show),
' filed in the ACAD_IMAGE_DICT dictionary.
Imports Teigha.Geometry

Namespace Teigha.DatabaseServices

    ''' <summary>An image file: its name, where it was found, and its size in pixels once loaded.</summary>
    Partial Public Class RasterImageDef
        Inherits DBObject

        Private Found As String = ""
        Private Pixels As Vector2d
        Private Loaded As Boolean

        Public Sub New()
        End Sub

        ''' <summary>The file as given.</summary>
        Public Property SourceFileName As String = ""

        ''' <summary>The file as found by Load (the source name before that).</summary>
        Public ReadOnly Property ActiveFileName As String
            Get
                Return If(Found = "", SourceFileName, Found)
            End Get
        End Property

        ''' <summary>Width and height in pixels (zero until loaded).</summary>
        Public ReadOnly Property Size As Vector2d
            Get
                Return Pixels
            End Get
        End Property

        Public ReadOnly Property IsLoaded As Boolean
            Get
                Return Loaded
            End Get
        End Property

        ''' <summary>The file's format, from its extension (PNG, JPG, TIF ...).</summary>
        Public ReadOnly Property FileType As String
            Get
                Return IO.Path.GetExtension(ActiveFileName).TrimStart("."c).ToUpperInvariant()
            End Get
        End Property

        ''' <summary>Finds the file (as given, beside the drawing, in the current folder) and reads its size; throws eFileNotFound.</summary>
        ''' <remarks>
        ''' A raster image keeps the world size of one pixel, so when the file now read has another
        ''' pixel size the images using this definition grow or shrink with it.
        ''' </remarks>
        Public Sub Load()
            Dim Pth As String = HostApplicationServices.Current.FindFile(SourceFileName, Database, FindFileHint.EmbeddedImageFile)
            Dim OldPix As Vector2d = Pixels
            Using Fs As New IO.FileStream(Pth, IO.FileMode.Open, IO.FileAccess.Read, IO.FileShare.Read)
                Using Img As System.Drawing.Image = System.Drawing.Image.FromStream(Fs, False, False)
                    Pixels = New Vector2d(Img.Width, Img.Height)
                End Using
            End Using
            Found = Pth : Loaded = True
            If OldPix.X > 0 AndAlso OldPix.Y > 0 AndAlso Not OldPix.IsEqualTo(Pixels) AndAlso Not ObjectId.IsNull Then
                For Each Obj As DBObject In Database.AllObjects()
                    Dim UseImg As RasterImage = TryCast(Obj, RasterImage)
                    If UseImg Is Nothing OrElse UseImg.IsErased OrElse UseImg.ImageDefId <> ObjectId Then Continue For
                    UseImg = DirectCast(Database.OpenObject(UseImg.ObjectId, OpenMode.ForWrite, False, Database.TransactionManager.TopTransaction), RasterImage)
                    UseImg.UVec = UseImg.UVec * (Pixels.X / OldPix.X)
                    UseImg.VVec = UseImg.VVec * (Pixels.Y / OldPix.Y)
                Next
            End If
        End Sub

        ''' <summary>How many live objects (raster images) use this definition.</summary>
        Public Function GetEntityCount() As Integer
            Dim Locked As Boolean
            Return GetEntityCount(Locked)
        End Function

        Public Function GetEntityCount(ByRef locked As Boolean) As Integer
            locked = False
            If ObjectId.IsNull Then Return 0
            Dim Cnt As Integer = 0
            For Each Obj In Database.AllObjects()
                If Obj.IsErased Then Continue For
                Dim Prp = Obj.GetType().GetProperty("ImageDefId", GetType(ObjectId))
                If Prp IsNot Nothing AndAlso DirectCast(Prp.GetValue(Obj), ObjectId) = ObjectId Then Cnt += 1
            Next
            Return Cnt
        End Function

        Public Sub Unload(modifyDatabase As Boolean)
            Loaded = False
        End Sub

        Friend Overrides ReadOnly Property DxfName As String
            Get
                Return "IMAGEDEF"
            End Get
        End Property

        ''' <summary>The ACAD_IMAGE_DICT dictionary of the drawing, or Null when it has none yet.</summary>
        Public Shared Function GetImageDictionary(database As Database) As ObjectId
            Dim Nod As DBDictionary = TryCast(database.Lookup(database.NamedObjectsDictionaryId.H), DBDictionary)
            If Nod Is Nothing OrElse Not Nod.Contains("ACAD_IMAGE_DICT") Then Return ObjectId.Null
            Return Nod.GetAt("ACAD_IMAGE_DICT")
        End Function

        ''' <summary>Makes the ACAD_IMAGE_DICT dictionary if the drawing lacks it, and returns its id.</summary>
        Public Shared Function CreateImageDictionary(database As Database) As ObjectId
            Dim Id As ObjectId = GetImageDictionary(database)
            If Not Id.IsNull Then Return Id
            Dim Nod As DBDictionary = DirectCast(database.OpenObject(database.NamedObjectsDictionaryId, OpenMode.ForWrite, False, database.TransactionManager.TopTransaction), DBDictionary)
            Return Nod.SetAt("ACAD_IMAGE_DICT", New DBDictionary())
        End Function
    End Class

End Namespace
