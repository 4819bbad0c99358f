Imports Teigha.DatabaseServices
Imports Teigha.Runtime
Imports Teigha.Geometry
Imports Teigha.Colors
Imports Teigha.GraphicsSystem

Imports IntelliCAD
Imports IntelliCAD.ApplicationServices
Imports IntelliCAD.DatabaseServices
Imports IntelliCAD.Runtime
Imports IntelliCAD.EditorInput
Imports IntelliCAD.Geometry
Imports IntelliCAD.Colors

Imports DotNetSupp

Public Class ImgLinkInspect

    Private ObjKey As String = "ImgLnkIns" 'General Editor Handle - do not translate

    Private ExtLst As New List(Of String)(New String() {"BMP", "EMF", "GIF", "JPG", "PNG", "TIF", "TIFF", "WMF"})

    Private Sub DocCreated(ByVal sender As Object, ByVal e As DocumentCollectionEventArgs)
        ' The cursor of the drawing now active is watched for objects linked to images.
        AddHandler ActEdt.PointMonitor, AddressOf HoverCallBack
    End Sub

    Private Sub ImgClr_Click(sender As Object, e As EventArgs) Handles ImgClr.Click
        ' Disposing before clearing frees the bitmap's GDI resources now rather than at garbage
        ' collection.
        If PicBox.Image Is Nothing = False Then PicBox.Image.Dispose() : PicBox.Image = Nothing
    End Sub

    ''' <summary>
    ''' Shows the image the object under the cursor links to: its first hyperlink naming an image
    ''' file (ExtLst) that exists, a relative link being taken from the drawing's folder.
    ''' </summary>
    Private Sub HoverCallBack(ByVal sender As System.Object, ByVal e As PointMonitorEventArgs)
        Dim FulSubPath() As FullSubentityPath = e.Context.GetPickedEntities()
        If FulSubPath.Length = 0 Then Return
        Using CurTrn As Transaction = ActDbs.TransactionManager.StartTransaction()
            Dim CurEnt As Entity = FulSubPath(0).GetObjectIds()(0).GetObject(OpenMode.ForRead)
            For Each HypLnk As HyperLink In CurEnt.Hyperlinks
                Dim FilNam As String = HypLnk.Name
                If Not IO.Path.IsPathRooted(FilNam) Then FilNam = IO.Path.Combine(Prefix(ActEdt), FilNam)
                If ExtLst.Contains(IO.Path.GetExtension(FilNam).TrimStart("."c).ToUpper) AndAlso IO.File.Exists(FilNam) Then
                    If Not FilLbl.Text.Equals(FilNam) Then
                        ImgClr_Click(Nothing, Nothing)
                        ' Read through a copy so the file is not held open while it is shown.
                        Using ImgStr As New IO.MemoryStream(IO.File.ReadAllBytes(FilNam))
                            PicBox.Image = New Bitmap(Image.FromStream(ImgStr))
                        End Using
                        FilLbl.Text = FilNam
                    End If
                    Exit For
                End If
            Next
            CurTrn.Commit()
        End Using
    End Sub

    Private Sub MainForm_Load(sender As Object, e As EventArgs) Handles Me.Load
        If DarkTheme(ActEdt) Then SetDark(Me, AppUseBlu)
        ' Calling DocCreated once by hand covers the drawing already open at load; it passes
        ' Nothing, so DocCreated must not read its arguments.
        AddHandler IntelliCAD.ApplicationServices.Core.Application.DocumentManager.DocumentCreated, New DocumentCollectionEventHandler(AddressOf DocCreated) : DocCreated(Nothing, Nothing)
    End Sub

    Private Sub MainForm_Disposed(sender As Object, e As EventArgs) Handles Me.Disposed
        RemoveHandler IntelliCAD.ApplicationServices.Core.Application.DocumentManager.DocumentCreated, New DocumentCollectionEventHandler(AddressOf DocCreated)
        ' The cursor watch DocCreated added to each drawing goes with it.
        For Each CurDoc As Document In IntelliCAD.ApplicationServices.Core.Application.DocumentManager
            RemoveHandler CurDoc.Editor.PointMonitor, AddressOf HoverCallBack
        Next
    End Sub

    Private Sub ShoHlp_Click(sender As Object, e As EventArgs) Handles ShoHlp.Click
        ' Help needs an active editor, so nothing happens with no drawing open.
        If IntelliCAD.ApplicationServices.Core.Application.DocumentManager.Count > 0 Then ShowHelp(ActEdt, ObjKey)
    End Sub

End Class
