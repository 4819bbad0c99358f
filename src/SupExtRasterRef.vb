' Works with a raster image placed in a drawing. It reads the image's corners and source file,
' converts points between model space and image pixels through the image's pixel-to-model matrix,
' and writes parts of the source picture to new files. Corners feeds FloatGeometry and
' PositionUpperLeft, and PixelCoord feeds both SaveRegion overloads. Methods that call GetObject
' need the caller to have a transaction open.
Imports DotNetSupp
Imports IntelliCAD.ApplicationServices
Imports IntelliCAD.EditorInput
Imports System.Drawing.Graphics
Imports Teigha.DatabaseServices
Imports Teigha.Geometry

Public module SupExtRasterRef

    ''' <summary>
    ''' The vertices are returned as indexes 0, 3, 2, 1, so the first point stays first and the
    ''' winding is reversed. The image needs at least four vertices.
    ''' </summary>
    Public Function Corners(ByVal ImgRef As RasterImage) As List(Of Point3d)
        Dim wrkLst As New List(Of Point3d)
        Dim imgVrts As Point3dCollection = ImgRef.GetVertices()
        wrkLst.Add(imgVrts.Item(0)) : wrkLst.Add(imgVrts.Item(3))
        wrkLst.Add(imgVrts.Item(2)) : wrkLst.Add(imgVrts.Item(1))
        Return wrkLst
    End Function

    ''' <summary>
    ''' Every other entity that crosses the image outline is moved to the top of the draw order of
    ''' the image's owning block, so it draws over the picture. A start filter of "*" matches any
    ''' entity type.
    ''' </summary>
    Public Sub FloatGeometry(ByVal ImgRef As RasterImage)
        Dim bfeLst As New List(Of ObjectId)
        Dim bfeDrwTbl As DrawOrderTable = CType(ImgRef.BlockId.GetObject(OpenMode.ForRead), BlockTableRecord).DrawOrderTableId.GetObject(OpenMode.ForWrite)
        Dim corPnts As List(Of Point3d) = Corners(ImgRef) : Dim filLst As New List(Of TypedValue)
        filLst.Add(New TypedValue(DxfCode.Start, "*"))
        Dim selFltr As New SelectionFilter(filLst.ToArray)
        Dim selRslt As PromptSelectionResult = ActEdt.SelectCrossingPolygon(SupExtPntCollection.ToCollection(corPnts), selFltr)
        If selRslt.Status = PromptStatus.OK Then
            For Each curOid As ObjectId In selRslt.Value.GetObjectIds
                If Not curOid.Equals(ImgRef.ObjectId) Then SupExtObjectId.CheckAdd(bfeLst, curOid)
            Next
        End If
        bfeDrwTbl.MoveToTop(SupExtObjectId.ToCollection(bfeLst))
    End Sub

    Public Function ImageFile(ByVal ImgRef As RasterImage) As String
        Dim rdfObj As RasterImageDef = ImgRef.ImageDefId.GetObject(OpenMode.ForRead)
        Return rdfObj.ActiveFileName
    End Function

    ''' <summary>
    ''' Moves the image by the vector from entry 1 to entry 0 of Corners, so the point at vertex 3
    ''' lands where vertex 0 was.
    ''' </summary>
    Public Sub PositionUpperLeft(ByVal ImgRef As RasterImage)
        Dim corPnts As List(Of Point3d) = Corners(ImgRef)
        ImgRef.TransformBy(Matrix3d.Displacement(corPnts(1).GetVectorTo(corPnts(0))))
    End Sub

    Public Function PixelCoord(ByVal ImgRef As RasterImage, ByVal ChkPnt As Point3d) As Point
        ' The inverse matrix maps model space to pixels and Z is dropped. The implicit
        ' Double-to-Integer conversion rounds to the nearest even number, so 12.5 gives 12 and
        ' 13.5 gives 14.
        Dim pixPnt As Point3d = ChkPnt.TransformBy(ImgRef.PixelToModelTransform.Inverse)
        Return New Point(pixPnt.X, pixPnt.Y)
    End Function

    Public Sub SaveRegion(ByVal ImgRef As RasterImage, ByVal BoxExt As Extents3d, ByVal FilNam As String, Optional ByVal CrpImg As Boolean = False)
        Dim extMin As Point = PixelCoord(ImgRef, BoxExt.MinPoint) : Dim extMax As Point = PixelCoord(ImgRef, BoxExt.MaxPoint)
        Using orgImg As New Bitmap(ImageFile(ImgRef)) 'File left open instead of ImgRef.ImageFile because of bug in Bricscad Pro Japanese v17.2
            If CrpImg Then
                ' The crop takes its top from the max corner's pixel Y. For example, min at pixel
                ' (10, 200) and max at (110, 50) give x 10, y 50, width 100, height 150.
                Dim bseBnd As New Rectangle(extMin.X, extMax.Y, extMax.X - extMin.X, extMin.Y - extMax.Y)
                Using tmpImg As Bitmap = orgImg.Clone(bseBnd, orgImg.PixelFormat)
                    tmpImg.Save(FilNam, GenImage.FormatByExt(IO.Path.GetExtension(FilNam)))
                End Using
            Else
                ' Without cropping, the rectangle is copied to the same pixel position on a white
                ' canvas sized from ImageWidth and ImageHeight.
                Dim bseBnd As New Rectangle(extMin.X, extMin.Y, extMax.X - extMin.X, extMax.Y - extMin.Y)
                Using tmpImg As New Bitmap(GenDouble.ToInteger(ImgRef.ImageWidth), GenDouble.ToInteger(ImgRef.ImageHeight))
                    Using tmpGrf As Graphics = Graphics.FromImage(tmpImg)
                        tmpGrf.Clear(Color.White)
                        tmpGrf.DrawImage(orgImg, bseBnd, bseBnd, GraphicsUnit.Pixel)
                    End Using
                    tmpImg.Save(FilNam, GenImage.FormatByExt(IO.Path.GetExtension(FilNam)))
                End Using
            End If
        End Using
    End Sub

    ''' <summary>
    ''' Only the pixels inside the BndPts polygon are kept. The white canvas is clipped to the
    ''' polygon in pixel coordinates and the whole source is drawn at the origin, so everything
    ''' outside the polygon stays white.
    ''' </summary>
    Public Sub SaveRegion(ByVal ImgRef As RasterImage, ByVal BndPts As List(Of Point3d), ByVal FilNam As String)
        Dim pixLst As New List(Of Point) : For Each curPnt As Point3d In BndPts : pixLst.Add(PixelCoord(ImgRef, curPnt)) : Next
        Using grfPth As New Drawing2D.GraphicsPath() : grfPth.AddPolygon(pixLst.ToArray)
        Using orgImg As New Bitmap(ImageFile(ImgRef))
            Using tmpImg As New Bitmap(GenDouble.ToInteger(ImgRef.ImageWidth), GenDouble.ToInteger(ImgRef.ImageHeight))
                Using tmpGrf As Graphics = Graphics.FromImage(tmpImg)
                    tmpGrf.Clear(Color.White) : tmpGrf.SetClip(grfPth) : tmpGrf.DrawImage(orgImg, 0, 0)
                End Using
                tmpImg.Save(FilNam, GenImage.FormatByExt(IO.Path.GetExtension(FilNam)))
            End Using
        End Using
        End Using
    End Sub

    Public Function WorldCoord(ByVal ImgRef As RasterImage, ByVal ChkPnt As Point) As Point3d
        Dim wrkPnt As New Point3d(ChkPnt.X, ChkPnt.Y, 0)
        Return wrkPnt.TransformBy(ImgRef.PixelToModelTransform)
    End Function

    Public Function PixelCoords(ByVal ImgRef As RasterImage, ByVal PntLst As List(Of Point3d)) As List(Of Point)
        Dim wrkLst As New List(Of Point)
        ' The matrix is inverted once for the whole list, and points are rounded as in PixelCoord.
        Dim orgMtx As Matrix3d = ImgRef.PixelToModelTransform : Dim newMtx As Matrix3d = orgMtx.Inverse
        For Each tmpPnt As Point3d In PntLst
            Dim newPnt As Point3d = tmpPnt.TransformBy(newMtx)
            wrkLst.Add(New Point(newPnt.X, newPnt.Y))
        Next
        Return wrkLst
    End Function

    Public Function WorldCoords(ByVal ImgRef As RasterImage, ByVal PntLst As List(Of Point)) As List(Of Point3d)
        Dim wrkLst As New List(Of Point3d)
        Dim orgMtx As Matrix3d = ImgRef.PixelToModelTransform
        For Each tmpPnt As Point In PntLst
            Dim wrkPnt As New Point3d(tmpPnt.X, tmpPnt.Y, 0) : wrkLst.Add(wrkPnt.TransformBy(orgMtx))
        Next
        Return wrkLst
    End Function

End Module
